' Keeps chart annotations, grid settings and view navigation of the viewer form in step with each
' other and with the database. Mouse edits on an annotation in the main chart are mirrored onto
' the matching annotation in the range chart and set bAnnotationChanged. UpdateAnnotations later
' rewrites the annotation tables, with UpdateAnnotation resolving each annotation's X position to
' a time stamp and real date from the nearest data row. In the main chart annotation i pairs with
' range-chart annotation i-1, and annotation 0 is left out by every loop. The remaining handlers
' toggle display options, copy axis ranges between series of equal unit, maintain the recent-file
' list and move the shown time window from the date picker.
Imports C1.Win.C1FlexGrid
Imports System.Data.SQLite
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.Markers
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports C1.Win.C1Input
Imports LightningChartLib.WinForms.Charting.Annotations
Imports C1.Win.C1Command
Imports C1.Win.C1SuperTooltip
Imports FenneVik.Definitionen
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports Microsoft.VisualBasic.FileIO

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region "Annotations"
    ''' <summary>
    ''' Does nothing unless bAnnotationChanged is set. Tables are rewritten by dropping them and
    ''' inserting every current annotation again, so the database always mirrors the chart rather
    ''' than being patched row by row.
    ''' </summary>
    Private Sub UpdateAnnotations()
        If bAnnotationChanged Then
            ' In combined mode every grouped recording's table is dropped first, then each
            ' annotation is written to the recording named by its Tag.lReferenceRecIndex. A table
            ' is recreated only when an annotation refers to it, so a grouped recording without
            ' annotations is left with no table.
            If bCombineRecordings Then
                For i = 1 To lRecordCount
                    If sRecordInfo(i).bUseForGrouping Then
                        DeleteTable(sDB, $"{DatabaseTable.RecordAnnotation}" & sRecordInfo(i).lID.ToString)
                    End If
                Next
                ' The check and the loop start both skip index 0, so a chart holding only that
                ' annotation writes nothing.
                If (lnChartMain.ViewXY.Annotations.Count > 1) Then
                    For i = 1 To lnChartMain.ViewXY.Annotations.Count - 1
                        Dim k As Integer = lnChartMain.ViewXY.Annotations(i).Tag.lReferenceRecIndex
                        If Not CheckTableExists(sDB, $"{DatabaseTable.RecordAnnotation}" & sRecordInfo(k).lID.ToString) Then CreateTableAnnotations(sRecordInfo(k).lID, sDB)

                        UpdateAnnotation(i, sRecordInfo(k).lID, sDB, sRecordInfo(k).fTimeBaseShiftOffset)
                    Next
                End If
            Else
                ' Single recording: the table is dropped unconditionally and recreated only if at
                ' least one annotation beyond index 0 remains.
                DeleteTable(sDB, $"{DatabaseTable.RecordAnnotation}" & sRecordInfo(lRecordIndex).lID.ToString)
                If (lnChartMain.ViewXY.Annotations.Count > 1) Then
                    CreateTableAnnotations(sRecordInfo(lRecordIndex).lID, sDB)
                    For i = 1 To lnChartMain.ViewXY.Annotations.Count - 1
                        UpdateAnnotation(i, sRecordInfo(lRecordIndex).lID, sDB, sRecordInfo(lRecordIndex).fTimeBaseShiftOffset)
                    Next
                End If
            End If
            ' Reached even if an insert failed, because UpdateAnnotation catches its own errors; a
            ' failed row is therefore not retried on the next call.
            bAnnotationChanged = False
        End If
    End Sub

    ''' <summary>
    ''' lRecIndex receives a recording ID from the callers and is appended to the table names. The
    ''' annotation's X value is turned into both a time stamp and a real date, using one data row as
    ''' reference, and the result is inserted as one row.
    ''' </summary>
    Private Sub UpdateAnnotation(lAnnoIndex As Integer, lRecIndex As Integer, sDBConn As SQLiteConnection, fTimeBaseShiftOffset As Double)
        Dim sAnno As AnnotationXY
        Dim groupDict = New Dictionary(Of String, Object)()
        Try
            Dim pointsDataTable As DataTable = New DataTable()
            Dim lClosestPoint As Integer
            Dim fCompTimeStamp As Double

            sAnno = lnChartMain.ViewXY.Annotations(lAnnoIndex)
            Using pointCommand As SQLiteCommand = sDBConn.CreateCommand()
                If bRealDateOrTimeBase Then
                    ' In real-date mode the X axis is in seconds while RealDate is compared in
                    ' days, hence the division by 86400; X = 172800 compares as 2.0.
                    pointCommand.CommandText = "SELECT ID FROM " & DatabaseTable.RecordData.ToString & lRecIndex.ToString & " WHERE RealDate >= @CompValue LIMIT 1"
                    pointCommand.Parameters.AddWithValue("@CompValue", sAnno.TargetAxisValues.X / 86400)
                End If
                If Not bRealDateOrTimeBase Then
                    ' In time mode X is scaled by fTimeBaseFactor; in combined mode the
                    ' recording's shift offset is subtracted so the value is in that recording's
                    ' own time stamps.
                    fCompTimeStamp = sAnno.TargetAxisValues.X * fTimeBaseFactor
                    If bCombineRecordings Then fCompTimeStamp = fCompTimeStamp - fTimeBaseShiftOffset
                    pointCommand.CommandText = "SELECT ID FROM " & DatabaseTable.RecordData.ToString & lRecIndex.ToString & " WHERE TimeStamp >= @CompValue LIMIT 1"
                    pointCommand.Parameters.AddWithValue("@CompValue", fCompTimeStamp)
                End If
                ' Yields the ID of the first row at or after the target. If no row qualifies the
                ' scalar is Nothing, which converts to 0.
                lClosestPoint = pointCommand.ExecuteScalar
                pointCommand.Parameters.Clear()
                pointCommand.CommandText = "SELECT TimeStamp,RealDate FROM " & DatabaseTable.RecordData.ToString & lRecIndex.ToString & " WHERE ID >= @ID LIMIT 1"
                ' Searching from one ID below the match makes the reference row usually the sample
                ' just before the target rather than the one after it.
                pointCommand.Parameters.AddWithValue("@ID", lClosestPoint - 1)
                Using sqlAdapter As New SQLiteDataAdapter
                    sqlAdapter.SelectCommand = pointCommand
                    sqlAdapter.Fill(pointsDataTable)
                End Using
            End Using

            ' Annotations on the grid axis are stored with series number -1, all others with their
            ' graph's lID.
            If sAnno.AssignYAxisIndex = lGridAxisIndex Then
                groupDict.Add("@SeriesNo", -1)
            Else
                groupDict.Add("@SeriesNo", sGraph(sAnno.AssignYAxisIndex).lID)
            End If
            groupDict.Add("@Description", sAnno.Text)
            If bRealDateOrTimeBase Then
                ' Time stamp is extrapolated from the reference row: its TimeStamp plus the day
                ' difference converted back to seconds. With reference TimeStamp 100 and a target
                ' 30 s past the reference RealDate, the result is 130.
                Dim timeStampV As Double = pointsDataTable.Rows(0)("TimeStamp") + (((sAnno.TargetAxisValues.X / 86400) - pointsDataTable.Rows(0)("RealDate")) * 86400)

                ' Invariant culture keeps a dot as decimal separator whatever the user's locale;
                ' the time stamp is rounded to three decimals.
                groupDict.Add("@TargetTimeStamp", Math.Round(timeStampV, 3).ToString(Globalization.CultureInfo.InvariantCulture))
                groupDict.Add("@TargetRealDate", (sAnno.TargetAxisValues.X / 86400).ToString(Globalization.CultureInfo.InvariantCulture))
            Else
                fCompTimeStamp = sAnno.TargetAxisValues.X * fTimeBaseFactor
                If bCombineRecordings Then fCompTimeStamp = fCompTimeStamp - fTimeBaseShiftOffset

                ' Reverse direction: reference RealDate plus the time-stamp difference in days.
                ' With reference TimeStamp 100 and target 160, 60/86400 of a day is added.
                Dim realDateV As Double = pointsDataTable.Rows(0)("RealDate") + ((fCompTimeStamp - pointsDataTable.Rows(0)("TimeStamp")) / 86400)

                groupDict.Add("@TargetTimeStamp", Math.Round(fCompTimeStamp, 3).ToString(Globalization.CultureInfo.InvariantCulture))
                groupDict.Add("@TargetRealDate", realDateV.ToString(Globalization.CultureInfo.InvariantCulture))
            End If
            groupDict.Add("@TargetValue", sAnno.TargetAxisValues.Y.ToString(Globalization.CultureInfo.InvariantCulture))
            groupDict.Add("@LocationOffsetX", sAnno.LocationRelativeOffset.X.ToString(Globalization.CultureInfo.InvariantCulture))
            groupDict.Add("@LocationOffsetY", sAnno.LocationRelativeOffset.Y.ToString(Globalization.CultureInfo.InvariantCulture))
            groupDict.Add("@Width", sAnno.SizeScreenCoords.Width.ToString(Globalization.CultureInfo.InvariantCulture))
            groupDict.Add("@Height", sAnno.SizeScreenCoords.Height.ToString(Globalization.CultureInfo.InvariantCulture))
            sAnno = Nothing
            ' Table name is the RecordAnnotation prefix followed by the recording ID.
            InsertInTable(DatabaseTable.RecordAnnotation.ToString & lRecIndex.ToString, groupDict, sDBConn)
        Catch ex As Exception
            ' On any failure the message is shown and this annotation is not written; the caller
            ' moves on to the next one.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region
#Region "Annotations CallBack"
    ''' <summary>
    ''' The four mouse callbacks all funnel into AnnotationBoxChanged; only the resize callback
    ''' passes True, so the box size is copied to the range chart only after a resize.
    ''' </summary>
    Private Sub annoChartMain_LocationRelativeOffsetChangedByMouse(sender As Object, e As Annotations.LocationRelativeOffsetChangedByUserEventArgs)
        AnnotationBoxChanged()
    End Sub

    Private Sub annoChartMain_ResizedByMouse(sender As Object, e As Annotations.AnnotationResizedByUserXYEventArgs)
        AnnotationBoxChanged(True)
    End Sub

    Private Sub annoChartMain_LocationAxisValuesChangedByMouse(sender As Object, e As Annotations.LocationAxisValuesChangedByUserXYEventArgs)
        AnnotationBoxChanged()
    End Sub

    Private Sub annoChartMain_TargetChangedByMouse(sender As Object, e As Annotations.TargetChangedByUserXYEventArgs)
        AnnotationBoxChanged()
    End Sub

    ''' <summary>
    ''' The change flag is set before the selection check, so even with no selected annotation the
    ''' next UpdateAnnotations will rewrite the tables.
    ''' </summary>
    Private Sub AnnotationBoxChanged(Optional bResized As Boolean = False)
        Dim lAnno As Integer
        Dim fFactorX, fFactorY As Double
        Dim rangeGraphInfo, mainGraphInfo As GraphSegmentInfo

        bAnnotationChanged = True
        lAnno = GetSelectedAnnotation()
        If lAnno < 0 Then Exit Sub

        rangeGraphInfo = lnChartRange.ViewXY.GetGraphSegmentInfo()
        mainGraphInfo = lnChartMain.ViewXY.GetGraphSegmentInfo()

        ' Screen offsets and sizes are scaled by the ratio of graph heights, and X uses the same
        ' factor so the box keeps its shape. Range height 100 against main height 400 gives 0.25,
        ' so a 40 px offset becomes 10 px.
        fFactorY = rangeGraphInfo.GraphHeight / mainGraphInfo.GraphHeight
        fFactorX = fFactorY
        With lnChartRange.ViewXY.Annotations(lAnno - 1)
            .LocationRelativeOffset.X = lnChartMain.ViewXY.Annotations(lAnno).LocationRelativeOffset.X * fFactorX
            .LocationRelativeOffset.Y = lnChartMain.ViewXY.Annotations(lAnno).LocationRelativeOffset.Y * fFactorY
            ' Target values are axis coordinates shared by both charts, so they are copied without
            ' scaling.
            .TargetAxisValues.X = lnChartMain.ViewXY.Annotations(lAnno).TargetAxisValues.X
            .TargetAxisValues.Y = lnChartMain.ViewXY.Annotations(lAnno).TargetAxisValues.Y
            If bResized Then .SizeScreenCoords.SetValues(lnChartMain.ViewXY.Annotations(lAnno).SizeScreenCoords.Width * fFactorX, lnChartMain.ViewXY.Annotations(lAnno).SizeScreenCoords.Height * fFactorY)
        End With
    End Sub

    ''' <summary>
    ''' Annotations whose Tag has a negative lReferenceSeriesNo act as data cursors; their text is
    ''' recomputed from their current X position and recording. Index 0 is skipped as elsewhere.
    ''' </summary>
    Private Sub UpdateDataCursorText()
        Dim anno As AnnotationXY
        For i = 1 To lnChartMain.ViewXY.Annotations.Count - 1
            anno = lnChartMain.ViewXY.Annotations(i)
            If anno.Tag.lReferenceSeriesNo < 0 Then
                anno.Text = GetDataIndicatorValues(anno.TargetAxisValues.X, anno.Tag.lReferenceRecIndex)
            End If
            anno = Nothing
        Next
    End Sub
#End Region
    Private Sub lnChartMain_KeyDown(sender As Object, e As KeyEventArgs) Handles lnChartMain.KeyDown
        ' The Delete key removes whichever annotation GetSelectedAnnotation reports.
        If e.KeyCode = Keys.Delete Then DeleteAnnotation(GetSelectedAnnotation())
    End Sub

    ''' <summary>
    ''' Scale breaks and the hole series are complementary: the hole series is visible exactly when
    ''' breaks are hidden. The main chart's breaks and hole series are touched only outside XY mode.
    ''' Begin/EndUpdate batch the redraw of both charts.
    ''' </summary>
    Private Sub mnuScaleBreaks_Click(sender As Object, e As EventArgs) Handles mnuScaleBreaks.Click
        If bShowScaleBreaks Then
            bShowScaleBreaks = False
        Else
            bShowScaleBreaks = True
        End If
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        If Not bXYChartMode Then
            For Each ScaleBr In lnChartMain.ViewXY.XAxes(0).ScaleBreaks
                ScaleBr.Enabled = bShowScaleBreaks
            Next
        End If
        For Each ScaleBr In lnChartRange.ViewXY.XAxes(0).ScaleBreaks
            ScaleBr.Enabled = bShowScaleBreaks
        Next
        If Not bXYChartMode Then lnChartMain.ViewXY.PointLineSeries(lHoleSeriesIndex).Visible = Not bShowScaleBreaks
        lnChartRange.ViewXY.PointLineSeries(lHoleSeriesIndex).Visible = Not bShowScaleBreaks
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
    End Sub

    Private Sub mnuStopLines_Click(sender As Object, e As EventArgs) Handles mnuStopLines.Click
        ' Stop-line series visibility follows the flag in both charts.
        If bShowStopLine Then bShowStopLine = False Else bShowStopLine = True

        lnChartMain.ViewXY.PointLineSeries(lStopLineSeriesIndex).Visible = bShowStopLine
        lnChartRange.ViewXY.PointLineSeries(lStopLineSeriesIndex).Visible = bShowStopLine
    End Sub

    ''' <summary>
    ''' Applies a series' new min/max to its Y axis in both charts and, in XY mode, to the X axis
    ''' when that series drives it. With combined range change on, the same range is copied to other
    ''' listed series that share its non-empty unit, updating their grid cells and axes.
    ''' </summary>
    Private Sub ChangeCurveRanges(lChangedSeriesNo As Integer)
        Dim lParamsSeriesNr, lCurveIndex As Integer

        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        flxParams.BeginUpdate()

        ' Or is not short-circuiting; the range is skipped only for a binary series while binary
        ' chart mode is on.
        If Not sGraph(lChangedSeriesNo).bIsBinary Or Not bBinaryChartMode Then
            lnChartMain.ViewXY.YAxes(lChangedSeriesNo).SetRange(sGraph(lChangedSeriesNo).fGraphMin, sGraph(lChangedSeriesNo).fGraphMax)
            lnChartRange.ViewXY.YAxes(lChangedSeriesNo).SetRange(sGraph(lChangedSeriesNo).fGraphMin, sGraph(lChangedSeriesNo).fGraphMax)
        End If
        If bXYChartMode AndAlso lChangedSeriesNo = lXAxisIndex Then
            lnChartMain.ViewXY.XAxes(0).SetRange(sGraph(lChangedSeriesNo).fGraphMin, sGraph(lChangedSeriesNo).fGraphMax)
        End If
        If bCombinedRangeChange Then

            ' Grid rows from lRowOffset on carry their series number in UserData; rows without
            ' UserData are skipped.
            For lCurveIndex = lRowOffset To flxParams.Rows.Count - 1
                If Not flxParams.Rows(lCurveIndex).UserData Is Nothing Then
                    lParamsSeriesNr = flxParams.Rows(lCurveIndex).UserData
                    ' Excludes out-of-range numbers, the changed series itself and, in XY mode,
                    ' the series feeding the X axis.
                    If (lParamsSeriesNr >= 0) AndAlso (lParamsSeriesNr < lParamsCount) AndAlso (lParamsSeriesNr <> lChangedSeriesNo) AndAlso Not (bXYChartMode AndAlso lParamsSeriesNr = lXAxisIndex) Then
                        With sGraph(lParamsSeriesNr)
                            If ((Me.Tag = 54S) OrElse (.lNumber > 0)) AndAlso Not .bIsBinary AndAlso (.sUnit <> "") AndAlso (.sUnit = sGraph(lChangedSeriesNo).sUnit) Then
                                .fGraphMin = sGraph(lChangedSeriesNo).fGraphMin
                                .fGraphMax = sGraph(lChangedSeriesNo).fGraphMax

                                flxParams(lCurveIndex, "Min") = GetGraphFormat(lParamsSeriesNr, .fGraphMin)
                                ' In min/offset mode the Max cell shows the span, so min 10 and
                                ' max 50 display as 40.
                                If bMinOffsetOrMinMax Then
                                    flxParams(lCurveIndex, "Max") = GetGraphFormat(lParamsSeriesNr, .fGraphMax - .fGraphMin)
                                Else
                                    flxParams(lCurveIndex, "Max") = GetGraphFormat(lParamsSeriesNr, .fGraphMax)
                                End If
                                lnChartMain.ViewXY.YAxes(lParamsSeriesNr).SetRange(.fGraphMin, .fGraphMax)
                                lnChartRange.ViewXY.YAxes(lParamsSeriesNr).SetRange(.fGraphMin, .fGraphMax)
                            End If
                        End With
                    End If
                End If
            Next
        End If
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
        flxParams.EndUpdate()
    End Sub

    Private Sub mnuCombinedRangeChange_Click(sender As Object, e As EventArgs) Handles mnuCombinedRangeChange.Click
        ' Only flips the flag; ChangeCurveRanges reads it on the next range change.
        If Not bCombinedRangeChange Then bCombinedRangeChange = True Else bCombinedRangeChange = False
    End Sub

    ''' <summary>
    ''' The newest file sits at the end of the list. An existing entry is removed before being added
    ''' again, so each name appears once, and beyond ten entries the oldest at index 0 is dropped.
    ''' Without bCheckIfExist the file is assumed to exist.
    ''' </summary>
    Private Sub AddToRecentFileList(sFileName As String, Optional bCheckIfExist As Boolean = False)
        Dim bExist As Boolean

        If bCheckIfExist Then bExist = Files.CheckFileExistAsync(sFileName, 200) Else bExist = True
        If bExist Then
            If sRecentFiles.Contains(sFileName) Then sRecentFiles.Remove(sFileName)
            sRecentFiles.Add(sFileName)
            If sRecentFiles.Count > 10 Then sRecentFiles.RemoveAt(0)
        End If
    End Sub

    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click
        ' Loads only when GetRecorderFileName returns True, using the path and name stored in
        ' entry 31 of sFileDlg.
        If GetRecorderFileName() Then LoadRecord(sFileDlg(31).sPath & sFileDlg(31).sFileName, -1)
    End Sub

    Private Sub cmdBrowse_DropDownItemClicked(sender As Object, e As DropDownItemClickedEventArgs) Handles cmdBrowse.DropDownItemClicked
        ' The drop-down is closed before the chosen file, taken from the item text, is loaded.
        cmdBrowse.DroppedDown = False
        LoadRecord(e.ClickedItem.Text, -1)
    End Sub

    ''' <summary>
    ''' Walks the list backwards so the newest file appears first, leaving out the file currently
    ''' loaded.
    ''' </summary>
    Private Sub RecentFilesToButton()
        Dim sRFName As DropDownItem
        cmdBrowse.Items.Clear()
        For i = sRecentFiles.Count - 1 To 0 Step -1
            If sRecentFiles(i) <> (sFileDlg(31).sPath & sFileDlg(31).sFileName) Then
                sRFName = New DropDownItem
                sRFName.Text = sRecentFiles(i)
                cmdBrowse.Items.Add(sRFName)
            End If
        Next
    End Sub

    Private Sub mnuInverted_Click(sender As Object, e As EventArgs) Handles mnuInverted.Click
        Dim lCurveIndex As Integer

        ' The selected grid row's UserData gives the series number whose inverted flag is toggled
        ' and applied.
        lCurveIndex = flxParams.Rows(flxParams.RowSel).UserData
        If sGraph(lCurveIndex).bSeriesInverted Then
            sGraph(lCurveIndex).bSeriesInverted = False
        Else
            sGraph(lCurveIndex).bSeriesInverted = True
        End If
        SetDataSeriesInvertedState(lCurveIndex)
    End Sub

    Private Sub SetDataSeriesInvertedState(lSeriesNo As Integer)
        Dim lRowIndex As Integer

        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        flxParams.BeginUpdate()
        ' The grid row is found by the series number's text in the Index column, starting at
        ' lRowOffset, so its icon can be refreshed.
        lRowIndex = flxParams.FindRow(lSeriesNo.ToString, lRowOffset, flxParams.Cols("Index").Index, False, True, False)
        If Not sGraph(lSeriesNo).bSeriesInverted Then
            lnChartMain.ViewXY.YAxes(lSeriesNo).Reversed = False
            lnChartRange.ViewXY.YAxes(lSeriesNo).Reversed = False
            ' In XY mode the X axis follows the inversion as well when this series feeds it.
            If bXYChartMode AndAlso lXAxisIndex = lSeriesNo Then lnChartMain.ViewXY.XAxes(0).Reversed = False
        Else
            lnChartMain.ViewXY.YAxes(lSeriesNo).Reversed = True
            lnChartRange.ViewXY.YAxes(lSeriesNo).Reversed = True
            If bXYChartMode AndAlso lXAxisIndex = lSeriesNo Then lnChartMain.ViewXY.XAxes(0).Reversed = True
        End If
        ShowParamsIcon(lRowIndex)
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
        flxParams.EndUpdate()
    End Sub

    ''' <summary>
    ''' Hiding only hides the three columns; showing recomputes the values with GetDataMinMax before
    ''' making them visible.
    ''' </summary>
    Private Sub mnuDataMinMax_Click(sender As Object, e As EventArgs) Handles mnuDataMinMax.Click
        If bShowDataMinMax Then
            bShowDataMinMax = False
            flxParams.Cols("DataMin").Visible = False
            flxParams.Cols("DataMax").Visible = False
            flxParams.Cols("DataAvg").Visible = False
        Else
            bShowDataMinMax = True
            GetDataMinMax()
            flxParams.Cols("DataMin").Visible = True
            flxParams.Cols("DataMax").Visible = True
            flxParams.Cols("DataAvg").Visible = True
        End If
    End Sub

    Private Sub flxInfo_KeyDown(sender As Object, e As KeyEventArgs) Handles flxInfo.KeyDown
        ' Enter on a data row selects that recording through udSelectCurve; IDs below 1 are
        ' ignored, and Handled stops the grid from also acting on the key.
        If (sender.Row >= lRowOffset) AndAlso (e.KeyCode = Keys.Enter) Then
            Dim lNewRecIndex As Integer = flxInfo(sender.Row, flxInfo.Cols("Id").Index)
            If lNewRecIndex < 1 Then Exit Sub

            udSelectCurve.Value = lNewRecIndex
            e.Handled = True
        End If
    End Sub

    Private Sub dtPicker_KeyDown(sender As Object, e As KeyEventArgs) Handles dtPicker.KeyDown
        If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down Then
            ' The selected part of the date picker is remembered so UpdateDtPicker can restore it
            ' after the display moves.
            ldtSelStart = dtPicker.SelectionStart
            ldtSelLength = dtPicker.SelectionLength
        End If
    End Sub

    ''' <summary>
    ''' The requested date becomes the display start, clamped so a window of length fTimeBase stays
    ''' within the curve. With curve 100 to 110 and time base 2, a request of 109 gives start 108.
    ''' Nothing happens if the date equals the current start. A saved picker selection is restored
    ''' once and then cleared.
    ''' </summary>
    Private Sub UpdateDtPicker(dDate As Date)
        tmrDateTimePicker.Enabled = False
        If dDate <> Date.FromOADate(fDisplayStart) Then
            Dim fDTTS As Double

            fDTTS = dDate.ToOADate
            If fDTTS <= fCurveStart Then
                fDisplayStart = fCurveStart
            ElseIf fDTTS >= fCurveEnd - fTimeBase Then
                fDisplayStart = fCurveEnd - fTimeBase
            Else
                fDisplayStart = fDTTS
            End If
            ShowInChart(fDisplayStart, (fDisplayStart + fTimeBase), False)

            If ldtSelLength > 0 Then
                dtPicker.SelectionStart = ldtSelStart
                dtPicker.SelectionLength = ldtSelLength
                ldtSelLength = 0
            End If
        End If
    End Sub

    Private Sub dtPicker_ValueChanged(sender As Object, e As EventArgs) Handles dtPicker.ValueChanged
        ' Every value change of the picker moves the chart window through UpdateDtPicker.
        UpdateDtPicker(dtPicker.Value)
    End Sub

    Private Sub dtPicker_UpDownButtonClick(sender As Object, e As UpDownButtonClickEventArgs) Handles dtPicker.UpDownButtonClick
        ' Clicking the up/down buttons saves the selection just as the arrow keys do.
        ldtSelStart = dtPicker.SelectionStart
        ldtSelLength = dtPicker.SelectionLength
    End Sub
End Class
