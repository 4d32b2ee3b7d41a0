' Event handlers and helpers of the recording viewer form for a SQLite database file of
' recordings: deleting a whole recording or a section of its samples, editing comments and axis
' limits, choosing a series as X axis, switching overlay mode and picking a display range in the
' range chart. They share form-level state: the open connection sDB, the sRecordInfo array (used
' from 1 to lRecordCount), the shown index lRecordIndex, and the view values fDisplayStart and
' fTimeBase. Handlers change this state and then call RebuildCharts to redraw, or LoadRecord to
' read the file again. The range chart needs its mouse events in order: MouseDown sets one mode
' flag, MouseMove shapes the band by that mode, and MouseUp clears the flags and applies the band
' to the main chart. Grid rows begin at lRowOffset, and UserData holds a record or series number,
' so rows are found with FindRow because sorting moves them.
Imports C1.Win.C1FlexGrid
Imports C1.Win.PrintPreview
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports LightningChartLib.WinForms.Charting.Views.ViewXY
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Data.SQLite
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Threading.ThreadPool
Imports FenneVik.Definitionen.SerialPortCommand

Partial Friend Class frmDBViewer
    Inherits Form


    ''' <summary>
    ''' Asks first. With more than one recording, it removes the record's tables and rows in one
    ''' transaction, then loads the file again. With only one recording, it deletes the whole file,
    ''' then opens another chosen file or closes the form. A read-only SQLite error sets
    ''' bDataBaseIsReadOnly, which mnuDeleteSection_Click checks before writing.
    ''' </summary>
    Private Sub DeleteRecording(ByVal lCurveIndex As Integer)
        Try
            If NORROLIXMsgBox(Replace(sLanguage(759), "xxx", lCurveIndex.ToString) _
                + vbCrLf + sLanguage(2156), vbExclamation Or vbYesNo Or vbDefaultButton2, sLanguage(2083), -1) = DialogResult.Yes Then
                Cursor.Current = Cursors.WaitCursor

                ' Each recording has its own tables, named by the base table name followed by the
                ' record ID, so removing the last recording deletes the file instead.
                If lRecordCount > 1 Then
                    Using Transaction As SQLiteTransaction = sDB.BeginTransaction()
                        Using command As SQLiteCommand = sDB.CreateCommand()
                            command.Transaction = Transaction
                            ' The params and data tables are dropped without IF EXISTS. If one is
                            ' missing, the exception leaves the transaction uncommitted, and
                            ' disposing it rolls back the earlier statements.
                            command.CommandText = String.Format("DROP TABLE {0}", Definitionen.DatabaseTable.RecordParams) + sRecordInfo(lCurveIndex).lID.ToString
                            command.ExecuteNonQuery()

                            command.CommandText = String.Format("DROP TABLE {0}", Definitionen.DatabaseTable.RecordData) + sRecordInfo(lCurveIndex).lID.ToString
                            command.ExecuteNonQuery()

                            ' The annotation table may not exist for a record, so only this drop
                            ' uses IF EXISTS.
                            command.CommandText = String.Format("DROP TABLE IF EXISTS {0}", Definitionen.DatabaseTable.RecordAnnotation) + sRecordInfo(lCurveIndex).lID.ToString
                            command.ExecuteNonQuery()

                            command.CommandText = String.Format("DELETE FROM {0} WHERE ID=", Definitionen.DatabaseTable.RecordInfo) + sRecordInfo(lCurveIndex).lID.ToString
                            command.ExecuteNonQuery()

                            If CheckTableExists(sDB, Definitionen.DatabaseTable.ViewInfo) Then
                                command.CommandText = String.Format("DELETE FROM {0} WHERE RecordID = {1}", Definitionen.DatabaseTable.ViewInfo, sRecordInfo(lCurveIndex).lID.ToString)
                                command.ExecuteNonQuery()

                                command.CommandText = String.Format("DELETE FROM {0} WHERE RecordID = {1}", Definitionen.DatabaseTable.ViewData, sRecordInfo(lCurveIndex).lID.ToString)
                                command.ExecuteNonQuery()

                                command.CommandText = String.Format("DELETE FROM {0} WHERE ID NOT IN (SELECT ViewID FROM {1})", Definitionen.DatabaseTable.ViewInfo, Definitionen.DatabaseTable.ViewData)
                                command.ExecuteNonQuery()
                            End If

                            ' Commit comes only after every statement has succeeded, so the
                            ' database never keeps a partly deleted record.
                            Transaction.Commit()
                        End Using

                    End Using

                    ' The connection is closed and cleared before the file is loaded again.
                    If sDB IsNot Nothing Then
                        sDB.Close()
                        sDB = Nothing
                    End If
                    Cursor.Current = Cursors.Default
                    ' Keeps the same record on screen when a lower index is removed: records 1 to
                    ' 5, record 4 shown, delete 2, and lRecordIndex becomes 3.
                    If lCurveIndex < lRecordIndex Then
                        lRecordIndex -= 1
                    End If

                    LoadRecord(Definitionen.sFileDlg(31).sPath + Definitionen.sFileDlg(31).sFileName, lRecordIndex)
                Else
                    If sDB IsNot Nothing Then
                        sDB.Close()
                        sDB = Nothing
                    End If

                    ' The connection is closed first so the file is not held open while it is
                    ' deleted.
                    Kill(Definitionen.sFileDlg(31).sPath + Definitionen.sFileDlg(31).sFileName)

                    Cursor.Current = Cursors.Default

                    ' If the user picks another recorder file, it is loaded with -1 as the record
                    ' index; if not, the form closes.
                    If GetRecorderFileName() Then
                        LoadRecord(Definitionen.sFileDlg(31).sPath + Definitionen.sFileDlg(31).sFileName, -1)

                    Else
                        Me.Close()
                    End If

                End If

            End If
        Catch ex As Exception
            ' A write to a read-only database shows a notice instead of the exception text, and
            ' the flag blocks later section deletes.
            If TypeOf ex Is SQLiteException AndAlso CType(ex, SQLiteException).ResultCode = SQLiteErrorCode.ReadOnly Then
                NORROLIXMsgBox(sLanguage(2387), vbExclamation, sLanguage(2054), -1)
                bDataBaseIsReadOnly = True
            Else
                MessageBox.Show(ex.ToString)
            End If
        End Try
    End Sub

    Private Sub mnuXAxis_Click(sender As Object, e As EventArgs) Handles mnuXAxis.Click
        ' UserData of the selected parameter row holds the series number.
        ChangeXAxis(CInt(flxParams.Rows(flxParams.RowSel).UserData))
    End Sub
    ''' <summary>
    ''' Switches between time mode and XY mode. A negative index, or the series that is already the
    ''' X axis, returns to time mode; any other series becomes the X axis. Both charts are changed
    ''' inside BeginUpdate/EndUpdate, so they are drawn once, after RebuildCharts.
    ''' </summary>
    Private Sub ChangeXAxis(ByVal lNewIndex As Integer)
        Cursor.Current = Cursors.WaitCursor
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        lnChartMain.ViewXY.LineSeriesCursors.Item(1).Visible = False
        lnChartRange.ViewXY.LineSeriesCursors.Item(3).Visible = False
        lnChartMain.ViewXY.Bands.Item(0).Visible = False
        ' Choosing the current X-axis series a second time turns XY mode off.
        If lNewIndex < 0 OrElse lXAxisIndex = lNewIndex Then
            bXYChartMode = False
            lnChartMain.ViewXY.XAxes(0).Reversed = False
            CheckXAxisRow()
            ' lXAxisIndex is cleared before ShowParamsIcon, so the former X-axis row is redrawn
            ' with no X axis set.
            lXAxisIndex = -1
            If lFlexGridXAxisRow >= 0 Then
                ShowParamsIcon(lFlexGridXAxisRow)
            End If
            lnChartRange.ViewXY.LineSeriesCursors.Item(0).Visible = True
        Else
            bXYChartMode = True
            ' The previous X-axis row, if any, is located again and redrawn before the new series
            ' takes its place.
            If lXAxisIndex <> -1 Then
                CheckXAxisRow()
                If lFlexGridXAxisRow >= 0 Then
                    ShowParamsIcon(lFlexGridXAxisRow)
                End If
            End If

            ' Searches the Index column, from the first data row, for the series number as text,
            ' because sorting may have moved the row.
            lFlexGridXAxisRow = flxParams.FindRow(lNewIndex.ToString, lRowOffset, (flxParams.Cols("Index").Index), False, True, False)
            lXAxisIndex = lNewIndex
            ShowParamsIcon(lFlexGridXAxisRow)
            ' The X axis direction follows the chosen series' inverted flag.
            If sGraph(lXAxisIndex).bSeriesInverted Then
                lnChartMain.ViewXY.XAxes(0).Reversed = True
            Else
                lnChartMain.ViewXY.XAxes(0).Reversed = False
            End If
            lnChartRange.ViewXY.LineSeriesCursors.Item(0).Visible = False
        End If
        lnChartMain.ViewXY.ConstantLines.Item(0).Visible = False
        lnChartMain.ViewXY.ConstantLines.Item(1).Visible = False
        lnChartRange.ViewXY.ConstantLines.Item(0).Visible = False
        InitLnChartYAxes(lnChartMain)
        InitLnChartYRanges(lnChartMain)

        ' After the Y axes are built again, the constant lines are tied to the axis indices held
        ' in lGridAxisIndex and lBinaryAxisIndex.
        lnChartMain.ViewXY.ConstantLines.Item(0).AssignYAxisIndex = lGridAxisIndex
        lnChartMain.ViewXY.ConstantLines.Item(1).AssignYAxisIndex = lBinaryAxisIndex
        lnChartMain.ViewXY.ConstantLines.Item(0).Visible = True
        ' The binary separator lines appear only in binary mode and when at least one binary curve
        ' exists.
        If bBinaryChartMode And lBinaryCurveCount > 0 Then
            lnChartMain.ViewXY.ConstantLines.Item(1).Visible = True
            lnChartRange.ViewXY.ConstantLines.Item(0).Visible = True
        End If

        SetColorTheme(lnChartMain)
        InitAnnotations(lnChartMain)
        RebuildCharts(False)

        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Keeps the cached lFlexGridXAxisRow valid. The row is kept if it still exists and its
    ''' UserData is the X-axis series; otherwise the Index column is searched again.
    ''' </summary>
    Private Sub CheckXAxisRow()
        If flxParams.Rows.Count > lFlexGridXAxisRow AndAlso flxParams.Rows(lFlexGridXAxisRow).UserData = lXAxisIndex Then
            Exit Sub
        End If
        lFlexGridXAxisRow = flxParams.FindRow(lXAxisIndex, lRowOffset, flxParams.Cols("Index").Index, False, True, False)
    End Sub
    ''' <summary>
    ''' Writes only when the text differs from the stored comment. It updates, in order, the
    ''' in-memory record, its grid cell and the RecordInfo row.
    ''' </summary>
    Private Sub SaveUpdateComment()
        Try
            If sDB IsNot Nothing Then
                If txtComment.Text <> sRecordInfo(lRecordIndex).sComment Then
                    sRecordInfo(lRecordIndex).sComment = txtComment.Text
                    ' The row is found by the Id column because the grid may be sorted.
                    flxInfo(flxInfo.FindRow(lRecordIndex, lRowOffset, (flxInfo.Cols("Id")).Index, False, True, False), (flxInfo.Cols("Comment")).Index) = sRecordInfo(lRecordIndex).sComment
                    ' The comment goes in as a parameter, so quotes or other characters in the
                    ' text need no escaping.
                    Using command As SQLiteCommand = sDB.CreateCommand()
                        command.CommandText = String.Format("UPDATE {0} SET Comment=@cmt WHERE id=@id;", Definitionen.DatabaseTable.RecordInfo)
                        command.Parameters.AddWithValue("@id", sRecordInfo(lRecordIndex).lID)
                        command.Parameters.AddWithValue("@cmt", sRecordInfo(lRecordIndex).sComment)
                        command.ExecuteNonQuery()
                    End Using

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub mnuPrintCurve_Click(sender As Object, e As EventArgs) Handles mnuPrintCurve.Click
        RenderReport(RecorderPrintType.ePrintPreview)
    End Sub
    Private Sub txtComment_MouseLeave(sender As Object, e As EventArgs) Handles txtComment.MouseLeave
        ' The comment is saved whenever the pointer leaves the comment box.
        SaveUpdateComment()
    End Sub


    Private Sub mnuRetainCurveSettings_Click(sender As Object, e As EventArgs) Handles mnuRetainCurveSettings.Click
        ' Toggles bRetainCurveSettings; nothing is redrawn here.
        If bRetainCurveSettings Then
            bRetainCurveSettings = False
        Else
            bRetainCurveSettings = True
        End If
    End Sub

    Private Sub txtTimeBase_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtTimeBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down
                ' Up/Down change the value by GetValueStep divided by 100, with Shift and Control
                ' passed on. The faked Enter then lets txtTimeBase_KeyPress apply the new value.
                txtTimeBase.Text = CDbl(TextToDouble(txtTimeBase.Text) + GetValueStep(e.KeyCode, False, e.Shift, e.Control) / 100)
                e.Handled = True
                txtTimeBase_KeyPress(sender, New KeyPressEventArgs(Chr(Keys.Enter)))
        End Select
    End Sub

    Private Sub txtDisplayStart_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDisplayStart.KeyDown
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down
                ' Same stepping as the time base box; the faked Enter applies the new start
                ' through txtDisplayStart_KeyPress.
                txtDisplayStart.Text = CDbl(TextToDouble(txtDisplayStart.Text) + GetValueStep(e.KeyCode, False, e.Shift, e.Control) / 100)
                e.Handled = True
                txtDisplayStart_KeyPress(sender, New KeyPressEventArgs(Chr(Keys.Enter)))
        End Select
    End Sub

    Private Sub mnuUnlock_Click(sender As Object, e As EventArgs) Handles mnuUnlock.Click
        LockUnlock()
    End Sub

    Private Sub LockUnlock()
        LockUnlockWindow(Me, hLockClient, sSection)

    End Sub


    ''' <summary>
    ''' A left click in the Option column opens the recordings menu. On the header row (row 0) the
    ''' menu is for no record (-1). On a data row it is for the record in UserData, but only if the
    ''' cell shows an image. Rows between the header and lRowOffset are ignored.
    ''' </summary>
    Private Sub flxInfo_MouseDown(sender As Object, e As MouseEventArgs) Handles flxInfo.MouseDown
        Dim lCol As Integer
        Dim lRow As Integer

        lCol = flxInfo.HitTest(e.X, e.Y).Column
        lRow = flxInfo.HitTest(e.X, e.Y).Row
        If sDB IsNot Nothing Then
            If e.Button = MouseButtons.Left And lCol = (flxInfo.Cols("Option")).Index Then
                If lRow = 0 Then
                    flxInfo.RowSel = -1
                    ShowMenuRecordingsInfo(-1, (flxInfo.Cols("Option")).Left, e.Y)
                Else
                    If lRow < lRowOffset Then
                        Exit Sub
                    End If
                    If flxInfo.GetCellImage(lRow, lCol) IsNot Nothing Then
                        If lRow > lRowOffset - 1 Then ShowMenuRecordingsInfo(CInt(flxInfo.Rows(lRow).UserData), (flxInfo.Cols("Option")).Left, e.Y)
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub mnuLoadChart_Click(sender As Object, e As EventArgs) Handles mnuLoadChart.Click, flxInfo.DoubleClick
        ' Does nothing while the viewer is inactive or no database is open.
        If bDBViewerActive = False Or sDB Is Nothing Then Exit Sub
        ' Another record is selected through udSelectCurve; choosing the record already shown
        ' changes nothing.
        If flxInfo.Rows(flxInfo.RowSel).UserData <> lRecordIndex Then
            udSelectCurve.Value = flxInfo.Rows(flxInfo.RowSel).UserData
            flxInfo.RowSel = -1
        End If

    End Sub


    Private Sub mnuShowFilter_Click(sender As Object, e As EventArgs) Handles mnuShowFilterInfo.Click

        ' Toggles the filter info grid's visibility.
        If bFilterInfoVisible = False Then
            bFilterInfoVisible = True
        Else
            bFilterInfoVisible = False
        End If

        flxInfoFilter.Visible = bFilterInfoVisible

    End Sub
    Private Sub mnuOverlayRecordings_Click(sender As Object, e As EventArgs) Handles mnuOverlayRecordings.Click
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        ' UpdateDBValues runs before the mode flips. The flip then inverts bCombineRecordings, and
        ' the charts are drawn once at the end.
        UpdateDBValues(True, False)

        If bCombineRecordings Then
            ChangeGrouping(False)
        Else
            ChangeGrouping(True)
        End If
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
        lnChartMain.Refresh()
        lnChartRange.Refresh()
    End Sub

    ''' <summary>
    ''' Turning overlay on with no record marked for grouping marks the shown record, so the overlay
    ''' has at least one curve. The mode is stored in row 1 of the DataBaseInfo table, and the file
    ''' is loaded again while bCombineRecordingsChangeInProgress is set.
    ''' </summary>
    Private Sub ChangeGrouping(ByVal bGroupingMode As Boolean)

        If bGroupingMode Then
            bCombineRecordings = True
            If Array.FindAll(Of RecordInfoStruct)(sRecordInfo, Function(f As RecordInfoStruct) f.bUseForGrouping).Count = 0 Then
                sRecordInfo(lRecordIndex).bUseForGrouping = True
                UpdateGroupSeries()
            End If
        Else
            bCombineRecordings = False
        End If
        Dim cel As New Dictionary(Of String, Object) From
                {
                       {"@OverlayEnabled", bCombineRecordings}
                }
        UpdateRow(Definitionen.DatabaseTable.DataBaseInfo, cel, 1, sDB)
        flxInfo.Cols("Visible").Visible = bCombineRecordings
        bCombineRecordingsChangeInProgress = True
        LoadRecord(Definitionen.sFileDlg(31).sPath + Definitionen.sFileDlg(31).sFileName, -1)
        bCombineRecordingsChangeInProgress = False

    End Sub

    Private Sub flxInfo_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles flxInfo.MouseEnterCell
        Dim c As CellStyle

        ' Option cells on the header row or on data rows get the "New" style with a darker
        ' background while the pointer is over them; MouseLeaveCell removes that style.
        If e.Col = (flxInfo.Cols("Option")).Index And (e.Row = 0 Or e.Row >= lRowOffset) Then
            If flxInfo.Styles("New") Is Nothing Then
                flxInfo.Styles.Add("New")
            End If
            c = flxInfo.Styles("New")
            c.BackColor = SystemColors.ControlDark
            flxInfo.SetCellStyle(e.Row, e.Col, c)
        End If

    End Sub
    Private Sub flxInfo_MouseLeaveCell(sender As Object, e As RowColEventArgs) Handles flxInfo.MouseLeaveCell
        If e.Col = (flxInfo.Cols("Option")).Index And (e.Row = 0 Or e.Row >= lRowOffset) Then
            If flxInfo.Styles("New") IsNot Nothing Then
                flxInfo.Styles.Remove("New")
            End If
        End If
    End Sub
    Private Sub mnuChangeName_Click(sender As Object, e As EventArgs) Handles mnuChangeName.Click
        ' The Name column is made editable before editing starts on the selected row.
        flxParams.Cols("Name").AllowEditing = True
        flxParams.StartEditing(flxParams.RowSel, flxParams.Cols("Name").Index)
    End Sub
    Private Sub mnuDeleteCurveInfo_Click(sender As Object, e As EventArgs) Handles mnuDeleteCurveInfo.Click
        ' UserData of the selected info row is the record index passed to DeleteRecording.
        DeleteRecording(CInt(flxInfo.Rows(flxInfo.RowSel).UserData))
    End Sub

    ''' <summary>
    ''' Fills the TotalTime column for every record. In real-date mode it is (end − start) /
    ''' fTimeBaseMin; for example, 120 / 60 = 2 is passed to FormatDuration. Otherwise the stored
    ''' fTotalTimeOriginal is used. Rows are found by the Id column because the grid may be sorted.
    ''' </summary>
    Private Sub ShowInfoTotalTime()
        Dim lRow As Integer
        Dim fTotalTime As Double
        flxInfo.BeginUpdate()
        For lIndex As Integer = 1 To lRecordCount
            If bRealDateOrTimeBase Then
                fTotalTime = (sRecordInfo(lIndex).fRealDateEnd - sRecordInfo(lIndex).fRealDateStart) / fTimeBaseMin
            Else
                fTotalTime = sRecordInfo(lIndex).fTotalTimeOriginal
            End If
            lRow = flxInfo.FindRow(lIndex, lRowOffset, (flxInfo.Cols("Id")).Index, False, True, False)
            flxInfo(lRow, (flxInfo.Cols("TotalTime")).Index) = FormatDuration(fTotalTime, True)
        Next
        flxInfo.EndUpdate()

    End Sub
    ''' <summary>
    ''' Rebuilds the info grid, with one row per record after the header rows. It first remembers
    ''' the sort column and order and sorts again at the end, by that column or ascending by ID, so
    ''' a refill keeps the user's order.
    ''' </summary>
    Private Sub ShowRecordFileInfo()
        Dim lRow As Integer
        Dim lSortIndex As Integer
        Dim SortOrder As C1.Win.C1FlexGrid.SortFlags

        flxInfo.BeginUpdate()
        If flxInfo.SortColumn IsNot Nothing Then
            lSortIndex = flxInfo.SortColumn.Index
            SortOrder = flxInfo.SortColumn.Sort
        Else
            lSortIndex = -1
        End If
        flxInfo.Rows.Count = lRecordCount + lRowOffset
        For lIndex As Integer = 1 To lRecordCount
            ' Before sorting, record i sits at row i + lRowOffset − 1; with lRowOffset = 2, record
            ' 1 is on row 2.
            flxInfo.Rows(lIndex + lRowOffset - 1).UserData = lIndex
            flxInfo(lIndex + lRowOffset - 1, "Visible") = sRecordInfo(lIndex).bUseForGrouping
            flxInfo(lIndex + lRowOffset - 1, "Id") = lIndex
            flxInfo(lIndex + lRowOffset - 1, "RecordingTime") = sRecordInfo(lIndex).sRecordingTime.ToString
            flxInfo(lIndex + lRowOffset - 1, "Comment") = sRecordInfo(lIndex).sComment
            flxInfo.Rows(lIndex + lRowOffset - 1).StyleNew.WordWrap = True
            flxInfo.Rows(lIndex + lRowOffset - 1).StyleNew.Trimming = StringTrimming.EllipsisCharacter
            flxInfo.SetCellImage(lIndex + lRowOffset - 1, flxInfo.Cols("Option").Index, imgList.Images("ArrowDown"))
            flxInfo.Rows(lIndex + lRowOffset - 1).StyleNew.Font = New Font(flxInfo.Font, FontStyle.Regular)

        Next
        ' Outside overlay mode, the shown record gets a right arrow and bold text. Its row is
        ' computed directly, which holds because the sort only happens after this point.
        If bCombineRecordings = False Then
            flxInfo.SetCellImage(lRecordIndex + lRowOffset - 1, flxInfo.Cols("Option").Index, imgList.Images("ArrowRight"))
            flxInfo.Rows(lRecordIndex + lRowOffset - 1).StyleNew.Font = New Font(flxInfo.Font, FontStyle.Bold)
        End If
        ShowInfoTotalTime()

        If lSortIndex >= 0 Then
            flxInfo.Sort(SortOrder, lSortIndex)
        Else
            flxInfo.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, (flxInfo.Cols("ID")).Index)
        End If
        flxInfo.EndUpdate()

    End Sub
    ''' <summary>
    ''' Decides what the drag will do. A press on cursor 1 or 2 moves a band edge; a press inside
    ''' the band drags the whole band; a press anywhere else starts a new range.
    ''' </summary>
    Private Sub lnChartRange_MouseDown(sender As Object, e As MouseEventArgs) Handles lnChartRange.MouseDown
        If e.Button = MouseButtons.Left Then
            eMouseDownPos = e.Location

            If lnChartRange.ViewXY.LineSeriesCursors(1).IsPositionOver(e.X, e.Y, False) OrElse lnChartRange.ViewXY.LineSeriesCursors(2).IsPositionOver(e.X, e.Y, False) Then
                bMoveRange = True
            ElseIf lnChartRange.ViewXY.Bands(0).IsPositionOver(e.X, e.Y, False) Then
                bDragRange = True
                Dim fDragRangeMousePos As Double
                lnChartRange.ViewXY.XAxes(0).CoordToValue(e.X, fDragRangeMousePos, False, True)
                If lnChartRange.ViewXY.Bands(0).ValueBegin < fDragRangeMousePos Then
                    ' Stores how far the pointer is from the band start, and fDragRangeSize stores
                    ' the width. With a band of 10..30 pressed at 18, the origin is 8 and the size
                    ' is 20, so the pointer at 25 gives 17..37.
                    fDragRangeOrigin = fDragRangeMousePos - lnChartRange.ViewXY.Bands(0).ValueBegin
                Else
                    fDragRangeOrigin = 0
                End If
                fDragRangeSize = lnChartRange.ViewXY.Bands(0).ValueEnd - lnChartRange.ViewXY.Bands(0).ValueBegin
            Else
                bNewRangeStart = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the new origin, then recomputes the relative cursor value for each series whose data
    ''' is loaded.
    ''' </summary>
    Private Sub GetRelativeCursorValues(ByVal fXValue As Double)
        fRelativeXOrigin = fXValue
        For lIndex As Integer = 0 To lParamsCount - 1
            If sGraph(lIndex).bDataLoaded Then GetRelativeCursorValue(lIndex)
        Next

    End Sub



#Region "Handlers: time base, display start, limits, splitter, range chart, section delete"
    ''' <summary>
    ''' A number; Enter (and leaving the box) takes the shown time span in the current unit, at least
    ''' the smallest time base, and draws the view again.
    ''' </summary>
    Private Sub txtTimeBase_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtTimeBase.KeyPress
        ' Goes on only when NumericKeyPress returns True, and only while a database is open.
        If Not NumericKeyPress(txtTimeBase, e, False) Then Exit Sub
        If sDB Is Nothing Then Exit Sub
        ' A non-numeric or non-positive value leaves fTimeBase as it is and calls
        ' ShowDisplayRange.
        If IsNumeric(txtTimeBase.Text) AndAlso TextToDouble(txtTimeBase.Text) > 0 Then
            If bRealDateOrTimeBase Then
                ' In real-date mode the number is scaled by the unit factor and fTimeBaseMin;
                ' otherwise by fTimeBaseFactor. Either way the result is raised to at least
                ' fTimeBaseMin.
                fTimeBase = TextToDouble(txtTimeBase.Text) * GetTimeBaseFactor(sTimeBaseUnit) * fTimeBaseMin
            Else
                fTimeBase = TextToDouble(txtTimeBase.Text) * fTimeBaseFactor
            End If
            If fTimeBase < fTimeBaseMin Then fTimeBase = fTimeBaseMin
            Call RebuildCharts(False)
        Else
            Call ShowDisplayRange()
        End If
        txtTimeBase.SelectAll()
    End Sub

    ''' <summary>
    ''' A number; Enter takes the start of the shown span in the current unit (not before the curve
    ''' start) and draws the view again.
    ''' </summary>
    Private Sub txtDisplayStart_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtDisplayStart.KeyPress
        If Not NumericKeyPress(txtDisplayStart, e) Then Exit Sub
        If sDB Is Nothing Then Exit Sub
        If IsNumeric(txtDisplayStart.Text) Then
            ' The start is scaled by fTimeBaseFactor and never goes before fCurveStart.
            fDisplayStart = Math.Max(fCurveStart, TextToDouble(txtDisplayStart.Text) * fTimeBaseFactor)
            Call RebuildCharts(False)
        Else
            Call ShowDisplayRange()
        End If
        txtDisplayStart.SelectAll()
    End Sub

    ''' <summary>
    ''' Min/Max cells of a series: Enter takes the typed limit (Max is the span above Min in offset
    ''' mode) when it keeps Min below Max and sets the series' axis in both charts; Escape shows the
    ''' held limits again.
    ''' </summary>
    Private Sub flxParams_KeyDownEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs) Handles flxParams.KeyDownEdit
        ' Only data rows with a series number, and only the Min and Max columns, are handled.
        If e.Row < lRowOffset OrElse flxParams.Rows(e.Row).UserData Is Nothing Then Exit Sub
        If e.Col <> flxParams.Cols("Min").Index And e.Col <> flxParams.Cols("Max").Index Then Exit Sub
        Dim lSeriesNo As Integer = CInt(flxParams.Rows(e.Row).UserData)
        Dim tb As TextBox = TryCast(flxParams.Editor, TextBox)
        ' Reads the text from the open TextBox editor if there is one, otherwise from the cell.
        Dim sText As String = If(tb IsNot Nothing, tb.Text, CStr(flxParams(e.Row, e.Col)))

        With sGraph(lSeriesNo)
            If e.KeyCode = Keys.Enter AndAlso IsNumeric(sText) Then
                Dim fValue As Double = TextToDouble(sText)
                If e.Col = flxParams.Cols("Min").Index Then
                    Dim fSpan As Double = .fGraphMax - .fGraphMin
                    ' In offset mode, Min moves the whole range and keeps its span: 0..10 with 5
                    ' typed becomes 5..15. In min/max mode, a Min at or above Max is ignored.
                    If bMinOffsetOrMinMax Then
                        .fGraphMin = fValue
                        .fGraphMax = fValue + fSpan
                    ElseIf fValue < .fGraphMax Then
                        .fGraphMin = fValue
                    End If
                Else
                    ' In offset mode, the Max cell is the span above Min: Min 5 with 4 typed gives
                    ' Max 9, and a span of zero or less is ignored. In min/max mode, Max must be
                    ' above Min.
                    If bMinOffsetOrMinMax Then
                        If fValue > 0 Then .fGraphMax = .fGraphMin + fValue
                    ElseIf fValue > .fGraphMin Then
                        .fGraphMax = fValue
                    End If
                End If
                ' Y axis index equals the series number; the count checks skip charts that have
                ' fewer axes.
                If lSeriesNo < lnChartMain.ViewXY.YAxes.Count Then lnChartMain.ViewXY.YAxes(lSeriesNo).SetRange(.fGraphMin, .fGraphMax)
                If lSeriesNo < lnChartRange.ViewXY.YAxes.Count Then lnChartRange.ViewXY.YAxes(lSeriesNo).SetRange(.fGraphMin, .fGraphMax)
            ElseIf e.KeyCode <> Keys.Escape Then
                Exit Sub
            End If
            ' The cell shows Min, or in offset mode the span Max − Min, or otherwise Max,
            ' formatted for that series.
            Dim sShown As String = GetGraphFormat(CShort(lSeriesNo), If(e.Col = flxParams.Cols("Min").Index, .fGraphMin, If(bMinOffsetOrMinMax, .fGraphMax - .fGraphMin, .fGraphMax)))
            If tb IsNot Nothing Then
                tb.Text = sShown
                tb.SelectAll()
            End If
            flxParams(e.Row, e.Col) = sShown
        End With
    End Sub

    ''' <summary>
    ''' While the splitter between the analog and binary segments is dragged, its position sets the
    ''' share of the binary segment (kept between a tenth and nine tenths), so the segments never
    ''' overlap; the line then returns to the segment border.
    ''' </summary>
    Private Sub lnChartMain_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Acts only while the splitter is held. The line's position within Y axis 0 scales the
        ' current main share. With heights 300 and 100 and the line at a quarter of the range, the
        ' share is 0.75 × 0.75 = 0.5625, giving 225 and 175.
        If Not bIsSpitterMouseDown Then Exit Sub
        Dim oLine As LightningChartLib.WinForms.Charting.SeriesXY.ConstantLine = CType(sender, LightningChartLib.WinForms.Charting.SeriesXY.ConstantLine)
        Dim oAxis = lnChartMain.ViewXY.YAxes(0)
        Dim fRange As Double = oAxis.Maximum - oAxis.Minimum
        If fRange <= 0 Then Exit Sub
        Dim fTotal As Double = fChartHeightMain + fChartHeightBinary
        Dim fMainShare As Double = fChartHeightMain / fTotal * (1 - (oLine.Value - oAxis.Minimum) / fRange)
        fMainShare = Math.Max(0.1, Math.Min(0.9, fMainShare))
        fChartHeightMain = fMainShare * fTotal
        fChartHeightBinary = fTotal - fChartHeightMain
        ' Both charts get the same segment heights, but only if they have at least two segments.
        For Each oChart As LightningChartLib.WinForms.Charting.LightningChart In {lnChartMain, lnChartRange}
            If oChart.ViewXY.AxisLayout.Segments.Count >= 2 Then
                oChart.ViewXY.AxisLayout.Segments(0).Height = fChartHeightMain
                oChart.ViewXY.AxisLayout.Segments(1).Height = fChartHeightBinary
            End If
        Next
        ' The handler is detached while the line is reset to the axis minimum, so the reset does
        ' not run this code again.
        RemoveHandler oLine.ValueChanged, AddressOf lnChartMain_ValueChanged
        oLine.Value = oAxis.Minimum
        AddHandler oLine.ValueChanged, AddressOf lnChartMain_ValueChanged
    End Sub

    ''' <summary>
    ''' A double click on the main chart shows the whole curve.
    ''' </summary>
    Private Sub lnChartMain_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lnChartMain.MouseDoubleClick
        If sDB Is Nothing Or e.Button <> MouseButtons.Left Then Exit Sub
        fDisplayStart = fCurveStart
        ' The span is the whole curve length, but never less than fTimeBaseMin.
        fTimeBase = Math.Max(fTimeBaseMin, fCurveEnd - fCurveStart)
        Call RebuildCharts(False)
    End Sub

    ''' <summary>
    ''' Range chart: as chosen at the press (lnChartRange_MouseDown), dragging draws a new range,
    ''' moves the band or one of its edges.
    ''' </summary>
    Private Sub lnChartRange_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lnChartRange.MouseMove
        ' Goes on only for a left-button drag after MouseDown has set one of the three modes.
        If e.Button <> MouseButtons.Left Or Not (bNewRangeStart Or bDragRange Or bMoveRange) Then Exit Sub
        Dim fMouse As Double
        Dim fDown As Double
        lnChartRange.ViewXY.XAxes(0).CoordToValue(e.X, fMouse, False, True)
        With lnChartRange.ViewXY.Bands(0)
            If bNewRangeStart Then
                lnChartRange.ViewXY.XAxes(0).CoordToValue(eMouseDownPos.X, fDown, False, True)
                ' The new range runs between the press point and the pointer, in either direction.
                .SetValues(Math.Min(fDown, fMouse), Math.Max(fDown, fMouse))
            ElseIf bDragRange Then
                ' The band moves with the pointer and keeps the width recorded at the press.
                .SetValues(fMouse - fDragRangeOrigin, fMouse - fDragRangeOrigin + fDragRangeSize)
            Else
                ' The edge nearer to the pointer follows it.
                If Math.Abs(fMouse - .ValueBegin) < Math.Abs(fMouse - .ValueEnd) Then
                    ' An edge is never moved past the other edge, so the band cannot turn inside
                    ' out.
                    .SetValues(Math.Min(fMouse, .ValueEnd), .ValueEnd)
                Else
                    .SetValues(.ValueBegin, Math.Max(fMouse, .ValueBegin))
                End If
            End If
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Releasing after a range drag shows the chosen range in the main chart; a right click opens
    ''' the range chart's menu (delete or save the chosen range), as the main chart does its own.
    ''' </summary>
    Private Sub lnChartRange_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lnChartRange.MouseUp
        ' A right click opens the range menu; only the left button goes on past this point.
        If e.Button = MouseButtons.Right AndAlso sDB IsNot Nothing Then ShowMenu(cmChartRange, lnChartRange, e.X, e.Y)
        If e.Button <> MouseButtons.Left Then Exit Sub
        ' The mode flags are cleared before any early exit, so the next press starts fresh.
        Dim bChanged As Boolean = bNewRangeStart Or bDragRange Or bMoveRange
        bNewRangeStart = False
        bDragRange = False
        bMoveRange = False
        If Not bChanged Or sDB Is Nothing Then Exit Sub
        With lnChartRange.ViewXY.Bands(0)
            ' A band of zero width changes nothing.
            If .ValueEnd <= .ValueBegin Then Exit Sub
            ' Band values are converted with fTimeBaseFactor × fTimeBaseMin. With a band of 2..5,
            ' a factor of 1 and a minimum of 60, the start is 120 and the time base is 180, each
            ' kept within its lower limit.
            fDisplayStart = Math.Max(fCurveStart, .ValueBegin * fTimeBaseFactor * fTimeBaseMin)
            fTimeBase = Math.Max(fTimeBaseMin, (.ValueEnd - .ValueBegin) * fTimeBaseFactor * fTimeBaseMin)
        End With
        Call RebuildCharts(False)
    End Sub

    ''' <summary>
    ''' Deletes the samples of the chosen range (the range chart's band) from the shown record, after
    ''' asking, and draws the curve again. A read-only database is left as it is.
    ''' </summary>
    Private Sub mnuDeleteSection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDeleteSection.Click
        If sDB Is Nothing Then Exit Sub
        If bDataBaseIsReadOnly Then
            NORROLIXMsgBox(sLanguage(2387), MsgBoxStyle.Exclamation, sLanguage(2054), -1)
            Exit Sub
        End If
        ' The question text comes from the menu item's Tag; anything but Yes cancels.
        If NORROLIXMsgBox(CStr(mnuDeleteSection.Tag), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, sLanguage(2054), -1) <> MsgBoxResult.Yes Then Exit Sub
        Dim fFrom As Double = lnChartRange.ViewXY.Bands(0).ValueBegin * fTimeBaseFactor * fTimeBaseMin
        Dim fTo As Double = lnChartRange.ViewXY.Bands(0).ValueEnd * fTimeBaseFactor * fTimeBaseMin
        ' In overlay without real dates, the band includes the record's time shift, so it is
        ' subtracted to match the stored timestamps. A shift of 100 turns 150..200 into 50..100.
        If bCombineRecordings And Not bRealDateOrTimeBase Then
            fFrom -= sRecordInfo(lRecordIndex).fTimeBaseShiftOffset
            fTo -= sRecordInfo(lRecordIndex).fTimeBaseShiftOffset
        End If
        Using sqSQLCmd As SQLiteCommand = sDB.CreateCommand
            ' The range is matched against RealDate or TimeStamp depending on the mode, with both
            ' bounds included.
            sqSQLCmd.CommandText = "DELETE FROM " & DatabaseTable.RecordData.ToString & sRecordInfo(lRecordIndex).lID.ToString & If(bRealDateOrTimeBase, " WHERE RealDate >= @From AND RealDate <= @To", " WHERE TimeStamp >= @From AND TimeStamp <= @To")
            sqSQLCmd.Parameters.AddWithValue("@From", fFrom)
            sqSQLCmd.Parameters.AddWithValue("@To", fTo)
            sqSQLCmd.ExecuteNonQuery()
        End Using
        ' The record's time range and stop lines change, so it is read again.
        LoadRecord(sRecorderFileName, lRecordIndex)
    End Sub
#End Region

End Class
