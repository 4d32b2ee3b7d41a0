' Loads recorded data from a SQLite database into two LightningChart views, the main chart and the
' range chart, and sets up the views grid and the handling of curve selection. ShowInChart calls
' UpdateMainChart, which calls LoadLnRecorderFromDataBase. That routine clears the series, builds
' a query per recording, derives a point spacing value from a row count and hands both to
' LoadData. For the main chart, the query, ID range and spacing are stored in sRecordInfo. The
' three-argument LoadData overload and ChangeAllStates read those stored values back, so they rely
' on a main chart load having run first. Which recordings are processed depends on the shared
' flags bCombineRecordings, lRecordIndex and lRecordCount.
Imports System.Data.SQLite
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports C1.Win.C1FlexGrid


Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds flxViews from scratch with one fixed row, one fixed column and seven named columns
    ''' whose captions are all empty. Column widths come from the registry, with the given numbers
    ''' as defaults. After setup only the header row and row 1 remain: row 1 gets the filter image
    ''' and the header row the arrow image.
    ''' </summary>
    Private Sub InitViewsGrid()
        ' Adds up the width of every column, including the ones hidden further down, and sizes the
        ' grid to that total.
        Dim lsum As Integer = 0

        With flxViews
            .BeginUpdate()
            .Clear()
            .Rows.Fixed = 1
            flxViewFilter = New cFilterRow(flxViews, 1, SortFlags.Descending)
            flxViewFilter.Visible = bFilterInfoVisible
            .Rows(0).UserData = 0
            .Cols.Fixed = 1
            .Cols.Count = 7
            .Cols(0).Name = "Option" : .Cols(1).Name = "Visible"
            .Cols(2).Name = "Id" : .Cols(3).Name = "Index" : .Cols(4).Name = "DisplayStart" : .Cols(5).Name = "TotalTime" : .Cols(6).Name = "Comment"
            .Cols(0).Caption = "" : .Cols(1).Caption = ""
            .Cols(2).Caption = "" : .Cols(3).Caption = ""
            .Cols(4).Caption = "" : .Cols(5).Caption = "" : .Cols(6).Caption = ""
            .Cols("Option").Width = 30 : .Cols("Visible").Width = 30 'thumbs image width + margins
            .Cols("Id").Width = modRegistry.GetRegistry("DBViewer\GridViewPosition", "Id", 55)
            .Cols("DisplayStart").Width = modRegistry.GetRegistry("DBViewer\GridViewPosition", "DisplayStart", 100)
            .Cols("TotalTime").Width = modRegistry.GetRegistry("DBViewer\GridViewPosition", "TotalTime", 100)
            .Cols("Comment").Width = modRegistry.GetRegistry("DBViewer\GridViewPosition", "Comment", 100)
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
            .Styles.Editor.BackColor = Color.White
            .Styles.EmptyArea.BackColor = Color.White
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .BackColor = Color.White
            .Styles.Focus.BackColor = .BackColor

            .Styles.Normal.Border.Color = Color.DarkGray
            .Styles.Fixed.Border.Color = Color.DarkGray
            .Styles.Fixed.BackColor = Color.White
            .Cols("Option").ImageAlign = ImageAlignEnum.CenterCenter
            .Cols("Visible").ImageAlign = ImageAlignEnum.CenterCenter
            .Cols("Visible").DataType = GetType(Boolean)

            Dim col As Column
            For Each col In .Cols
                lsum += col.Width
                ' Only the Visible and Comment columns can be edited; every column can be sorted
                ' and filtered by condition, but none can be dragged.
                If col.Name = "Visible" OrElse col.Name = "Comment" Then
                    col.AllowEditing = True
                Else
                    col.AllowEditing = False
                End If
                col.AllowDragging = False
                col.AllowResizing = True
                col.AllowSorting = True
                col.AllowFiltering = AllowFiltering.ByCondition
            Next

            .Cols("TotalTime").TextAlign = TextAlignEnum.RightCenter

            ' The width is taken before Visible, Id and Index are hidden, so the grid is sized to
            ' include them.
            .Size = New Drawing.Size(lsum, .Height)
            .AllowSorting = AllowSortingEnum.SingleColumn
            .ShowSortPosition = ShowSortPositionEnum.None
            .UseCompatibleTextRendering = False
            .Styles.EmptyArea.BackColor = SystemColors.Control
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Normal.ImageAlign = ImageAlignEnum.CenterCenter
            .ScrollBars = ScrollBars.Both
            .SetCellImage(0, .Cols("Option").Index, imgList.Images("ArrowDown"))
            .SetCellImage(1, .Cols("Option").Index, imgList.Images("Filter"))
            .SelectionMode = SelectionModeEnum.Row
            .Rows.DefaultSize = -1
            ' These columns are hidden but keep their values, so code can still look rows up by
            ' Id.
            .Cols("Visible").Visible = False : .Cols("Id").Visible = False : .Cols("Index").Visible = False
            .Rows.Count = 2
            .EndUpdate()
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Clears the target chart's series and reloads each relevant recording for the window
    ''' fStartTime to fEndTime. The range chart always uses PointLineSeries; the main chart uses
    ''' FreeformPointLineSeries when bXYChartMode is set. bInUpdate records whether BeginUpdate is
    ''' still open, so the Catch block can close it exactly once.
    ''' </summary>
    Private Sub LoadLnRecorderFromDataBase(ByVal fStartTime As Double, ByVal fEndTime As Double, ByRef ChartName As LightningChart)
        Dim i As Integer
        Dim sDataCmd As String
        Dim lPointCount As Integer
        Dim fDateDiff As Double
        Dim bLoadPoints As Boolean = True
        Dim bUseDateAxis As Boolean
        Dim sIDRange As String = ""
        Dim lFrom As Integer
        Dim lTo As Integer
        Dim lRowId As Integer
        Dim lTimeIntervall As Integer = 0
        Dim bInUpdate As Boolean = False

        Try
            If ChartName.Name = "lnChartRange" Then
                bUseDateAxis = False
            Else
                bUseDateAxis = bXYChartMode
            End If

            ChartName.BeginUpdate()
            bInUpdate = True

            'Kurvendaten aus Chart löschen
            For i = 0 To lParamsCount
                ' The loop runs to lParamsCount inclusive. In point-line mode it also clears the
                ' series at that extra index, while freeform mode skips it. Only the main chart
                ' resets the sGraph load flags, so later calls know each curve's data must be
                ' loaded again.
                If bUseDateAxis Then
                    If i < lParamsCount Then
                        With ChartName.ViewXY.FreeformPointLineSeries(i)
                            .Clear()
                        End With
                    End If
                Else
                    With ChartName.ViewXY.PointLineSeries(i)
                        .Clear()
                        .SeriesEventMarkers.Clear()
                    End With
                End If
                If ChartName.Name = "lnChartMain" And i < lParamsCount Then
                    sGraph(i).bDataLoaded = False : sGraph(i).bDataMinMaxDetermined = False
                End If
            Next

            ' When recordings are combined, all recordings from 1 to lRecordCount are visited and
            ' only those flagged bUseForGrouping are loaded; otherwise only the current one is.
            If bCombineRecordings Then
                lFrom = 1 : lTo = lRecordCount
            Else
                lFrom = lRecordIndex : lTo = lRecordIndex
            End If

            Using sCmd As SQLiteCommand = sDB.CreateCommand
                For lRowId = lFrom To lTo
                    If Not bCombineRecordings OrElse sRecordInfo(lRowId).bUseForGrouping Then
                        sDataCmd = GetDataSqlString(lRowId, fStartTime, fEndTime, ChartName.Width, True, sIDRange, lTimeIntervall)
                        ' The count query is made by text substitution, so it depends on the
                        ' generated command containing "Select *" with exactly this casing;
                        ' Replace compares in binary mode by default.
                        sCmd.CommandText = Replace(sDataCmd, "Select *", "Select count(id)")
                        lPointCount = CInt(sCmd.ExecuteScalar())
                        If lPointCount > 0 Then
                            ' fDateDiff is ten times the average gap between points. Example with
                            ' a real date base: a window of 1.0 holding 1000 points gives
                            ' 10*1/1000 = 0.01. Otherwise the span is scaled by fTimeBaseFactor
                            ' and divided by 86400, the number of seconds in a day. Example: a
                            ' span of 3600, a factor of 1 and 360 points give 10*3600/(360*86400),
                            ' which is about 0.00116.
                            If bRealDateOrTimeBase Then
                                fDateDiff = 10 * (fEndTime - fStartTime) / lPointCount
                            Else
                                fDateDiff = 10 * (fEndTime - fStartTime) * fTimeBaseFactor / (lPointCount * 86400.0)
                            End If
                            ' Lower bound of a quarter of lTimeIntervall divided by 86400.
                            ' Example: an interval of 4 gives 1/86400. This bound is also the only
                            ' value used when the count is zero, which avoids dividing by zero.
                            If fDateDiff < lTimeIntervall * 0.25 / 86400.0 Then
                                fDateDiff = lTimeIntervall * 0.25 / 86400.0
                            End If
                        Else
                            fDateDiff = lTimeIntervall * 0.25 / 86400.0
                        End If
                        ' Only main chart loads are cached; the three-argument LoadData overload
                        ' and ChangeAllStates reuse these values.
                        If ChartName.Name = "lnChartMain" Then
                            sRecordInfo(lRowId).sDataCmdString = sDataCmd
                            sRecordInfo(lRowId).sIDRangeString = sIDRange
                            sRecordInfo(lRowId).fMainDeltaDateDiff = fDateDiff
                        End If
                        ' The table of duplicated timestamps is built once per recording and kept
                        ' for later loads. If the fill throws, the flag stays False and the next
                        ' load tries again.
                        If sRecordInfo(lRowId).bStopLineTableDetermined = False Then ' Haltelinie ermitteln
                            sRecordInfo(lRowId).sStopLineTable = New DataTable
                            ' Keeps the column list from the first comma up to the uppercase
                            ' "FROM". For a command such as "Select ID, A, B FROM T" this gives ",
                            ' A, B ". If either marker is missing, an exception is thrown and
                            ' caught below.
                            Dim sSelect As String = sDataCmd.Substring(0, sDataCmd.IndexOf("FROM", 0)).Substring(sDataCmd.IndexOf(",", 0))
                            ' Groups the recording's rows by TimeStamp and keeps only the
                            ' timestamps that occur more than once. The table name is the
                            ' RecordData name followed by the recording's lID.
                            sSelect = String.Format("SELECT ID{0}, COUNT(TimeStamp) AS IdenticalTimeStampCount FROM {1}{2} GROUP BY TimeStamp HAVING IdenticalTimeStampCount > 1;", sSelect, Definitionen.DatabaseTable.RecordData, sRecordInfo(lRowId).lID)
                            Using sCommand As SQLiteCommand = sDB.CreateCommand
                                sCommand.CommandText = sSelect
                                Using sDataAdapter As SQLiteDataAdapter = New SQLiteDataAdapter
                                    sDataAdapter.SelectCommand = sCommand
                                    sDataAdapter.Fill(sRecordInfo(lRowId).sStopLineTable)
                                End Using
                            End Using
                            sRecordInfo(lRowId).bStopLineTableDetermined = True
                        End If
                        LoadData(lRowId, sDataCmd, ChartName, fDateDiff)
                    End If
                Next lRowId
            End Using

            ' In point-line mode, the hole series is shown only while scale breaks are off, and
            ' the stop line series follows bShowStopLine.
            If bUseDateAxis = False Then
                With CType(ChartName.ViewXY.PointLineSeries(lHoleSeriesIndex), SeriesXY.SeriesBaseXY)
                    .Visible = Not bShowScaleBreaks
                End With

                With CType(ChartName.ViewXY.PointLineSeries(lStopLineSeriesIndex), SeriesXY.SeriesBaseXY)
                    .Visible = bShowStopLine
                End With
            End If

            ChartName.EndUpdate()
            ' Cleared right after EndUpdate so that an exception in the label code below does not
            ' close the update a second time.
            bInUpdate = False
            ' Picks the X label format from the gap between the first two major ticks, which needs
            ' at least three ticks. Example: a gap of 120 is whole and divisible by 60, so the
            ' short time pattern is used; a gap of 90 uses the long time pattern; a gap of 0.5
            ' keeps sDateTimeFormat.
            If bRealDateOrTimeBase Then
                Dim sFs As String = sDateTimeFormat
                Dim ticks As Double() = ChartName.ViewXY.XAxes(0).GetMajorTicks()
                If ticks.Count > 2 Then
                    Dim GraduationDouble As Double = ticks(1) - ticks(0)
                    If Math.Truncate(GraduationDouble) = GraduationDouble Then ' no fraction
                        If GraduationDouble Mod 60 = 0 Then ' minutes
                            sFs = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & vbCrLf & "    " & System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortTimePattern
                        Else
                            sFs = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern & vbCrLf & "  " & System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern
                        End If
                    End If
                End If
                ' Assigns the format only when it differs from the current one.
                If ChartName.ViewXY.XAxes(0).LabelsTimeFormat <> sFs Then ChartName.ViewXY.XAxes(0).LabelsTimeFormat = sFs
            End If

        Catch ex As Exception
            If bInUpdate Then ChartName.EndUpdate()
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads every relevant recording with the single command string it is given. For the main
    ''' chart, each recording's cached fMainDeltaDateDiff is used in place of fDeltaDateDiff, so the
    ''' main chart must have been loaded through LoadLnRecorderFromDataBase beforehand.
    ''' </summary>
    Private Sub LoadData(ByVal sCmdString As String, ByRef ChartName As LightningChart, ByVal fDeltaDateDiff As Double)
        Dim lFrom As Integer, lTo As Integer
        If bCombineRecordings Then
            lFrom = 1
            lTo = lRecordCount
        Else
            lFrom = lRecordIndex
            lTo = lRecordIndex
        End If
        Dim i As Integer
        Dim fDateDiff As Double
        For i = lFrom To lTo
            If Not bCombineRecordings OrElse sRecordInfo(i).bUseForGrouping Then
                If ChartName.Name = "lnChartMain" Then
                    fDateDiff = sRecordInfo(i).fMainDeltaDateDiff
                Else
                    fDateDiff = fDeltaDateDiff
                End If
                LoadData(i, sCmdString, ChartName, fDateDiff)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Does nothing until a database is open. Both charts stay inside an outer
    ''' BeginUpdate/EndUpdate pair while the main chart is reloaded, the range selector and display
    ''' range are updated and, if requested, the Y axes are reset. Dividing by fTimeBaseMin converts
    ''' times to axis units.
    ''' </summary>
    Private Sub ShowInChart(ByVal fStartTime As Double, ByVal fEndTime As Double, Optional ByVal bUpdateYAxes As Boolean = False)
        If sDB Is Nothing Then Return
        cmParams.Hide() : cmChartMain.Hide()
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        UpdateMainChart(fStartTime, fEndTime)
        ShowRangeSelector(fStartTime / fTimeBaseMin, fEndTime / fTimeBaseMin)
        ShowDisplayRange()
        If bUpdateYAxes Then UpdateYAxes()
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
    End Sub

    ''' <summary>
    ''' The X range is set here only outside XY mode; in XY mode UpdateYAxes and BuildChart set the
    ''' X axis from the curve at lXAxisIndex.
    ''' </summary>
    Private Sub UpdateMainChart(fStartTime As Double, fEndTime As Double)
        LoadLnRecorderFromDataBase(fStartTime, fEndTime, lnChartMain)
        lnChartMain.BeginUpdate()
        If Not bXYChartMode Then
            lnChartMain.ViewXY.XAxes(0).SetRange(fStartTime / fTimeBaseMin, fEndTime / fTimeBaseMin)
        Else
        End If
        lnChartMain.EndUpdate()
    End Sub

    ''' <summary>
    ''' Gives each visible curve's Y axis the stored fGraphMin and fGraphMax on both charts. Binary
    ''' curves are skipped while bBinaryChartMode is on. In XY mode, the curve at lXAxisIndex also
    ''' sets the main X range, whether it is visible or not.
    ''' </summary>
    Private Sub UpdateYAxes()
        Dim i As Integer
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        For i = 0 To lParamsCount - 1
            With sGraph(i)
                If .bVisible And Not (.bIsBinary And bBinaryChartMode) Then
                    lnChartMain.ViewXY.YAxes(i).SetRange(.fGraphMin, .fGraphMax)
                    lnChartRange.ViewXY.YAxes(i).SetRange(.fGraphMin, .fGraphMax)
                End If
                If bXYChartMode AndAlso i = lXAxisIndex Then
                    lnChartMain.ViewXY.XAxes(0).SetRange(.fGraphMin, .fGraphMax)
                End If
            End With
        Next i
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
    End Sub

    ''' <summary>
    ''' Sets the X range before the data is loaded: in XY mode it uses the X-axis curve's stored
    ''' range, otherwise the times divided by fTimeBaseMin. The wait cursor is skipped while a
    ''' report is being rendered.
    ''' </summary>
    Private Sub BuildChart(ByVal fMin As Double, ByVal fMax As Double, ByRef ChartName As LightningChart)
        Try
            Dim bUseDateAxis As Boolean

            If ChartName.Name = "lnChartRange" Then
                bUseDateAxis = False
            Else
                bUseDateAxis = bXYChartMode
            End If
            If bRenderReport = False Then Cursor.Current = Cursors.WaitCursor
            ChartName.BeginUpdate()
            If bUseDateAxis Then
                ChartName.ViewXY.XAxes(0).SetRange(sGraph(lXAxisIndex).fGraphMin, sGraph(lXAxisIndex).fGraphMax)
            Else
                ChartName.ViewXY.XAxes(0).SetRange(fMin / fTimeBaseMin, fMax / fTimeBaseMin)
            End If
            LoadLnRecorderFromDataBase(fMin, fMax, ChartName)
            ChartName.EndUpdate()
            If bRenderReport = False Then Cursor.Current = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The same select-all is done on mouse up, on enter and on focus, so the whole number is
    ''' selected however the control is reached.
    ''' </summary>
    Private Sub udSelectCurve_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles udSelectCurve.MouseUp
        udSelectCurve.Select(0, udSelectCurve.Text.Length)
    End Sub

    Private Sub udSelectCurve_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles udSelectCurve.Enter
        udSelectCurve.Select(0, udSelectCurve.Text.Length)
    End Sub

    Private Sub udSelectCurve_GotFocus(sender As Object, e As EventArgs) Handles udSelectCurve.GotFocus
        udSelectCurve.Select(0, udSelectCurve.Text.Length)
    End Sub

    ''' <summary>
    ''' Ignores the change while the viewer is inactive, no database is open, a curve load is
    ''' running, or the value already equals lRecordIndex. SaveCurveColors and UpdateDBValues run
    ''' while lRecordIndex still holds the previous recording.
    ''' </summary>
    Private Sub udSelectCurve_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles udSelectCurve.ValueChanged
        If Not Definitionen.bDBViewerActive Then Return
        If sDB Is Nothing Then Return

        If bCurveLoadInProgress Then Return

        If udSelectCurve.Value = lRecordIndex Then Return

        Cursor.Current = Cursors.WaitCursor

        SaveCurveColors()
        UpdateDBValues(True, False)
        lRecordIndex = CInt(udSelectCurve.Value)

        Dim lRow As Integer
        ' Every info row is reset to a down arrow and regular font. Then the row whose Id text
        ' matches the new index gets a right arrow and bold font; a result of 0 or below means no
        ' row matched.
        For lRow = lRowOffset To lRecordCount + lRowOffset - 1
            flxInfo.SetCellImage(lRow, flxInfo.Cols("Option").Index, imgList.Images("ArrowDown"))
            flxInfo.Rows(lRow).StyleNew.Font = New Font(flxInfo.Font, FontStyle.Regular)
        Next
        lRow = flxInfo.FindRow(CStr(lRecordIndex), lRowOffset, flxInfo.Cols("Id").Index, False, True, False)
        If lRow > 0 Then
            flxInfo.SetCellImage(lRow, flxInfo.Cols("Option").Index, imgList.Images("ArrowRight"))
            flxInfo.Rows(lRow).StyleNew.Font = New Font(flxInfo.Font, FontStyle.Bold)
        End If
        udSelectCurve.Select(0, udSelectCurve.Text.Length)
        LoadCurve()
    End Sub

    ''' <summary>
    ''' Sets visibility for every visible, non-node parameter row; with bGroupOnly, only curves that
    ''' belong to lCombineRecIndex are changed. Hiding a curve clears its value cells. Showing one
    ''' loads its data if needed, or otherwise refreshes its min, max and average, except for the
    ''' X-axis curve in XY mode.
    ''' </summary>
    Private Sub ChangeAllStates(ByVal bState As Boolean, Optional ByVal bGroupOnly As Boolean = False)
        Dim lRowid As Integer, lCurveIndex As Integer
        Dim lStep As Integer
        Dim lFrom As Integer, lTo As Integer
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        flxParams.BeginUpdate()
        For lStep = lRowOffset To flxParams.Rows.Count - 1
            If Not flxParams.Rows(lStep).IsNode Then
                If flxParams.Rows(lStep).Visible Then
                    ' The row's UserData holds the curve's index into sGraph and the chart series.
                    lCurveIndex = CInt(flxParams.Rows(lStep).UserData)
                    If Not bGroupOnly OrElse sGraph(lCurveIndex).lRecIndex = lCombineRecIndex Then
                        sGraph(lCurveIndex).bVisible = bState
                        If Not bState Then
                            flxParams(lStep, "CursorValue") = String.Empty
                            flxParams(lStep, "DataMin") = String.Empty
                            flxParams(lStep, "DataMax") = String.Empty
                            flxParams(lStep, "DataAvg") = String.Empty
                        Else
                            If Not bXYChartMode OrElse lCurveIndex <> lXAxisIndex Then
                                If Not sGraph(lCurveIndex).bDataLoaded Then
                                    LoadData(sGraph(lCurveIndex).lRecIndex, sRecordInfo(sGraph(lCurveIndex).lRecIndex).sDataCmdString, lnChartMain, sRecordInfo(sGraph(lCurveIndex).lRecIndex).fMainDeltaDateDiff)
                                    If lnChartMain.ViewXY.LineSeriesCursors(1).Visible Then GetRelativeCursorValue(lCurveIndex)
                                Else
                                    flxParams(lStep, "DataMin") = GetGraphFormat(CShort(lCurveIndex), sGraph(lCurveIndex).fDataMin)
                                    flxParams(lStep, "DataMax") = GetGraphFormat(CShort(lCurveIndex), sGraph(lCurveIndex).fDataMax)
                                    flxParams(lStep, "DataAvg") = GetGraphFormat(CShort(lCurveIndex), sGraph(lCurveIndex).fDataAvg)
                                End If
                            End If
                        End If
                        If Not bXYChartMode Then
                            CType(lnChartMain.ViewXY.PointLineSeries(lCurveIndex), SeriesBaseXY).Visible = bState
                        Else
                            CType(lnChartMain.ViewXY.FreeformPointLineSeries(lCurveIndex), SeriesBaseXY).Visible = bState
                        End If
                        CType(lnChartRange.ViewXY.PointLineSeries(lCurveIndex), SeriesXY.SeriesBaseXY).Visible = bState
                        flxParams(lStep, flxParams.Cols("Visible").Index) = bState
                        ' A row shown in bold is reset to the regular font with the same name and
                        ' size.
                        If flxParams.Rows(lStep).Style.Font.Bold Then flxParams.Rows(lStep).StyleNew.Font = New Font(flxParams.Rows(lStep).Style.Font.Name, flxParams.Rows(lStep).Style.Font.Size, FontStyle.Regular)
                        ShowParamsIcon(lStep)
                    End If
                End If
            End If
        Next lStep
        ' When curves are shown, the recordings in scope are reloaded from their cached command
        ' strings and spacing values: all grouped recordings, only lCombineRecIndex, or the
        ' current recording.
        If bState Then
            If bCombineRecordings Then
                If bGroupOnly = False Then
                    lFrom = 1 : lTo = lRecordCount
                Else
                    lFrom = lCombineRecIndex : lTo = lCombineRecIndex
                End If
            Else
                lFrom = lRecordIndex : lTo = lRecordIndex
            End If
            For lRowid = lFrom To lTo
                If Not bCombineRecordings OrElse sRecordInfo(lRowid).bUseForGrouping Then
                    LoadData(lRowid, sRecordInfo(lRowid).sDataCmdString, lnChartMain, sRecordInfo(lRowid).fMainDeltaDateDiff)
                End If
            Next lRowid
        End If
        CheckBinaryParams()
        ' Relative cursor values are recomputed only when curves were shown and the second line
        ' series cursor is visible.
        If bState AndAlso lnChartMain.ViewXY.LineSeriesCursors(1).Visible Then GetRelativeCursorValues(fRelativeXOrigin)
        SetAnnotationVisibilityAllSeries()
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
        flxParams.EndUpdate()
    End Sub

End Class
