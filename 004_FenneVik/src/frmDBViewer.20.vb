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


    Private Sub DeleteRecording(ByVal lCurveIndex As Integer)
        Try
            If NORROLIXMsgBox(Replace(sLanguage(759), "xxx", lCurveIndex.ToString) _
                + vbCrLf + sLanguage(2156), vbExclamation Or vbYesNo Or vbDefaultButton2, sLanguage(2083), -1) = DialogResult.Yes Then
                Cursor.Current = Cursors.WaitCursor

                ' With more than one recording, only this recording's tables and rows are removed.
                ' Deleting the last recording deletes the whole database file instead.
                If lRecordCount > 1 Then
                    Using Transaction As SQLiteTransaction = sDB.BeginTransaction()
                        Using command As SQLiteCommand = sDB.CreateCommand()
                            command.Transaction = Transaction
                            ' Each recording has its own tables, named by appending the record ID
                            ' to the base table name. These DROPs have no IF EXISTS, so a missing
                            ' params or data table throws. The Using block then disposes the
                            ' transaction without Commit, and nothing is deleted.
                            command.CommandText = String.Format("DROP TABLE {0}", Definitionen.DatabaseTable.RecordParams) + sRecordInfo(lCurveIndex).lID.ToString
                            command.ExecuteNonQuery()

                            command.CommandText = String.Format("DROP TABLE {0}", Definitionen.DatabaseTable.RecordData) + sRecordInfo(lCurveIndex).lID.ToString
                            command.ExecuteNonQuery()

                            ' Annotation tables are optional, so a recording without annotations
                            ' can still be deleted.
                            command.CommandText = String.Format("DROP TABLE IF EXISTS {0}", Definitionen.DatabaseTable.RecordAnnotation) + sRecordInfo(lCurveIndex).lID.ToString
                            command.ExecuteNonQuery()

                            command.CommandText = String.Format("DELETE FROM {0} WHERE ID=", Definitionen.DatabaseTable.RecordInfo) + sRecordInfo(lCurveIndex).lID.ToString
                            command.ExecuteNonQuery()

                            ' The view tables are cleaned only when ViewInfo exists. ViewData is
                            ' expected to exist alongside it.
                            If CheckTableExists(sDB, Definitionen.DatabaseTable.ViewInfo) Then
                                command.CommandText = String.Format("DELETE FROM {0} WHERE RecordID = {1}", Definitionen.DatabaseTable.ViewInfo, sRecordInfo(lCurveIndex).lID.ToString)
                                command.ExecuteNonQuery()

                                command.CommandText = String.Format("DELETE FROM {0} WHERE RecordID = {1}", Definitionen.DatabaseTable.ViewData, sRecordInfo(lCurveIndex).lID.ToString)
                                command.ExecuteNonQuery()

                                ' Removes views that no longer have any ViewData rows once this
                                ' recording's rows are gone.
                                command.CommandText = String.Format("DELETE FROM {0} WHERE ID NOT IN (SELECT ViewID FROM {1})", Definitionen.DatabaseTable.ViewInfo, Definitionen.DatabaseTable.ViewData)
                                command.ExecuteNonQuery()
                            End If

                            Transaction.Commit()
                        End Using

                    End Using

                    ' The connection is closed and cleared so LoadRecord opens the changed file
                    ' fresh.
                    If sDB IsNot Nothing Then
                        sDB.Close()
                        sDB = Nothing
                    End If
                    Cursor.Current = Cursors.Default
                    ' Recordings after the deleted one move down by one index. Decrementing keeps
                    ' the same recording selected after the reload.
                    If lCurveIndex < lRecordIndex Then
                        lRecordIndex -= 1
                    End If

                    LoadRecord(Definitionen.sFileDlg(31).sPath + Definitionen.sFileDlg(31).sFileName, lRecordIndex)
                Else
                    ' The open SQLite connection holds the file, so it must be closed before Kill
                    ' can delete it.
                    If sDB IsNot Nothing Then
                        sDB.Close()
                        sDB = Nothing
                    End If

                    Kill(Definitionen.sFileDlg(31).sPath + Definitionen.sFileDlg(31).sFileName)

                    Cursor.Current = Cursors.Default

                    ' If no other recorder file is chosen, the viewer has nothing to show and
                    ' closes.
                    If GetRecorderFileName() Then
                        LoadRecord(Definitionen.sFileDlg(31).sPath + Definitionen.sFileDlg(31).sFileName, -1)

                    Else
                        Me.Close()
                    End If

                End If

            End If
        Catch ex As Exception
            ' A read-only database file is reported with a message, and the flag is set for the
            ' rest of the session. Any other error is shown raw.
            If TypeOf ex Is SQLiteException AndAlso CType(ex, SQLiteException).ResultCode = SQLiteErrorCode.ReadOnly Then
                NORROLIXMsgBox(sLanguage(2387), vbExclamation, sLanguage(2054), -1)
                bDataBaseIsReadOnly = True
            Else
                MessageBox.Show(ex.ToString)
            End If
        End Try
    End Sub

    Private Sub mnuXAxis_Click(sender As Object, e As EventArgs) Handles mnuXAxis.Click
        ChangeXAxis(CInt(flxParams.Rows(flxParams.RowSel).UserData))
    End Sub
    Private Sub ChangeXAxis(ByVal lNewIndex As Integer)
        Cursor.Current = Cursors.WaitCursor
        ' Every BeginUpdate here must be matched by the EndUpdate at the end, or the charts stop
        ' redrawing.
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        lnChartMain.ViewXY.LineSeriesCursors.Item(1).Visible = False
        lnChartRange.ViewXY.LineSeriesCursors.Item(3).Visible = False
        lnChartMain.ViewXY.Bands.Item(0).Visible = False
        ' Picking the current X-axis channel again, or a negative index, switches back to the time
        ' base.
        If lNewIndex < 0 OrElse lXAxisIndex = lNewIndex Then
            bXYChartMode = False
            lnChartMain.ViewXY.XAxes(0).Reversed = False
            CheckXAxisRow()
            lXAxisIndex = -1
            If lFlexGridXAxisRow >= 0 Then
                ShowParamsIcon(lFlexGridXAxisRow)
            End If
            lnChartRange.ViewXY.LineSeriesCursors.Item(0).Visible = True
        Else
            bXYChartMode = True
            ' The icon on the previous X-axis row is cleared before a new row is marked.
            If lXAxisIndex <> -1 Then
                CheckXAxisRow()
                If lFlexGridXAxisRow >= 0 Then
                    ShowParamsIcon(lFlexGridXAxisRow)
                End If
            End If

            ' The row is looked up by the Index column because grid sorting changes row positions.
            lFlexGridXAxisRow = flxParams.FindRow(lNewIndex.ToString, lRowOffset, (flxParams.Cols("Index").Index), False, True, False)
            lXAxisIndex = lNewIndex
            ShowParamsIcon(lFlexGridXAxisRow)
            ' A series stored inverted is drawn with a reversed X axis so it reads the right way
            ' round.
            If sGraph(lXAxisIndex).bSeriesInverted Then
                lnChartMain.ViewXY.XAxes(0).Reversed = True
            Else
                lnChartMain.ViewXY.XAxes(0).Reversed = False
            End If
            ' Cursor 0 of the range chart is used only in time-base mode.
            lnChartRange.ViewXY.LineSeriesCursors.Item(0).Visible = False
        End If
        ' The constant lines are hidden while the Y axes are rebuilt. They are then reattached to
        ' the new grid and binary axis indices.
        lnChartMain.ViewXY.ConstantLines.Item(0).Visible = False
        lnChartMain.ViewXY.ConstantLines.Item(1).Visible = False
        lnChartRange.ViewXY.ConstantLines.Item(0).Visible = False
        InitLnChartYAxes(lnChartMain)
        InitLnChartYRanges(lnChartMain)

        lnChartMain.ViewXY.ConstantLines.Item(0).AssignYAxisIndex = lGridAxisIndex
        lnChartMain.ViewXY.ConstantLines.Item(1).AssignYAxisIndex = lBinaryAxisIndex
        lnChartMain.ViewXY.ConstantLines.Item(0).Visible = True
        ' The binary line is shown only in binary mode with at least one binary curve.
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
    Private Sub CheckXAxisRow()
        ' The cached row is reused only while its UserData still holds the X-axis index. Otherwise
        ' the row is searched again from the first data row.
        If flxParams.Rows.Count > lFlexGridXAxisRow AndAlso flxParams.Rows(lFlexGridXAxisRow).UserData = lXAxisIndex Then
            Exit Sub
        End If
        lFlexGridXAxisRow = flxParams.FindRow(lXAxisIndex, lRowOffset, flxParams.Cols("Index").Index, False, True, False)
    End Sub
    Private Sub SaveUpdateComment()
        Try
            If sDB IsNot Nothing Then
                ' The comment is written only when it has changed, so leaving the box without
                ' editing causes no database write.
                If txtComment.Text <> sRecordInfo(lRecordIndex).sComment Then
                    sRecordInfo(lRecordIndex).sComment = txtComment.Text
                    ' Data row = record index + lRowOffset - 1. For example, record 1 with
                    ' lRowOffset 2 is grid row 2.
                    flxInfo(lRecordIndex + lRowOffset - 1, (flxInfo.Cols("Comment")).Index) = sRecordInfo(lRecordIndex).sComment
                    Using command As SQLiteCommand = sDB.CreateCommand()
                        ' The comment is passed as a parameter, so quotes in the text need no
                        ' escaping.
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
    ''' <summary>
    ''' The comment is saved as soon as the pointer leaves the text box.
    ''' </summary>
    Private Sub txtComment_MouseLeave(sender As Object, e As EventArgs) Handles txtComment.MouseLeave
        SaveUpdateComment()
    End Sub


    Private Sub mnuRetainCurveSettings_Click(sender As Object, e As EventArgs) Handles mnuRetainCurveSettings.Click
        If bRetainCurveSettings Then
            bRetainCurveSettings = False
        Else
            bRetainCurveSettings = True
        End If
    End Sub

    Private Sub txtTimeBase_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtTimeBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down
                ' Up/Down changes the value by one step from GetValueStep divided by 100. The new
                ' value is applied as if Enter had been pressed.
                txtTimeBase.Text = CDbl(TextToDouble(txtTimeBase.Text) + GetValueStep(e.KeyCode, False, e.Shift, e.Control) / 100)
                ' Marking the key handled stops the text box from also moving the caret.
                e.Handled = True
                txtTimeBase_KeyPress(sender, New KeyPressEventArgs(Chr(Keys.Enter)))
        End Select
    End Sub

    Private Sub txtDisplayStart_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDisplayStart.KeyDown
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down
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


    Private Sub flxInfo_MouseDown(sender As Object, e As MouseEventArgs) Handles flxInfo.MouseDown
        Dim lCol As Integer
        Dim lRow As Integer

        lCol = flxInfo.HitTest(e.X, e.Y).Column
        lRow = flxInfo.HitTest(e.X, e.Y).Row
        If sDB IsNot Nothing Then
            If e.Button = MouseButtons.Left And lCol = (flxInfo.Cols("Option")).Index Then
                ' A click on the header cell opens the menu with -1, meaning no single recording.
                If lRow = 0 Then
                    flxInfo.RowSel = -1
                    ShowMenuRecordingsInfo(-1, (flxInfo.Cols("Option")).Left, e.Y)
                Else
                    ' Rows between the header and the first data row do not open a menu.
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
        If bDBViewerActive = False Or sDB Is Nothing Then Exit Sub
        ' Also handles a double-click on the grid. Only a different recording changes
        ' udSelectCurve; choosing the current one does nothing.
        If flxInfo.Rows(flxInfo.RowSel).UserData <> lRecordIndex Then
            udSelectCurve.Value = flxInfo.Rows(flxInfo.RowSel).UserData
            flxInfo.RowSel = -1
        End If

    End Sub


    Private Sub mnuShowFilter_Click(sender As Object, e As EventArgs) Handles mnuShowFilterInfo.Click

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

    Private Sub ChangeGrouping(ByVal bGroupingMode As Boolean)

        If bGroupingMode Then
            bCombineRecordings = True
            ' Overlay mode needs at least one recording flagged for grouping. If none is flagged,
            ' the current recording is used.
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
        ' The overlay setting is stored in the database, in DataBaseInfo row 1.
        UpdateRow(Definitionen.DatabaseTable.DataBaseInfo, cel, 1, sDB)
        flxInfo.Cols("Visible").Visible = bCombineRecordings
        ' The flag is set for the duration of the reload, so code reached from LoadRecord can tell
        ' it comes from a grouping change.
        bCombineRecordingsChangeInProgress = True
        LoadRecord(Definitionen.sFileDlg(31).sPath + Definitionen.sFileDlg(31).sFileName, -1)
        bCombineRecordingsChangeInProgress = False

    End Sub

    Private Sub flxInfo_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles flxInfo.MouseEnterCell
        Dim c As CellStyle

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
            ' Removing the whole "New" style also clears the highlight from the cell that used it.
            If flxInfo.Styles("New") IsNot Nothing Then
                flxInfo.Styles.Remove("New")
            End If
        End If
    End Sub
    Private Sub mnuChangeName_Click(sender As Object, e As EventArgs) Handles mnuChangeName.Click
        flxParams.Cols("Name").AllowEditing = True
        flxParams.StartEditing(flxParams.RowSel, flxParams.Cols("Name").Index)
    End Sub
    Private Sub mnuDeleteCurveInfo_Click(sender As Object, e As EventArgs) Handles mnuDeleteCurveInfo.Click
        DeleteRecording(CInt(flxInfo.Rows(flxInfo.RowSel).UserData))
    End Sub

    Private Sub ShowInfoTotalTime()
        Dim lRow As Integer
        Dim fTotalTime As Double
        flxInfo.BeginUpdate()
        For lIndex As Integer = 1 To lRecordCount
            If bRealDateOrTimeBase Then
                ' Real-date mode divides the span by fTimeBaseMin. For example, a span of 120 with
                ' fTimeBaseMin 60 gives 2.
                fTotalTime = (sRecordInfo(lIndex).fRealDateEnd - sRecordInfo(lIndex).fRealDateStart) / fTimeBaseMin
            Else
                fTotalTime = sRecordInfo(lIndex).fTotalTimeOriginal
            End If
            ' Rows are found by the Id column because the grid may be sorted.
            lRow = flxInfo.FindRow(lIndex, lRowOffset, (flxInfo.Cols("Id")).Index, False, True, False)
            flxInfo(lRow, (flxInfo.Cols("TotalTime")).Index) = FormatDuration(fTotalTime, True)
        Next
        flxInfo.EndUpdate()

    End Sub
    Private Sub ShowRecordFileInfo()
        Dim lRow As Integer
        Dim lSortIndex As Integer
        Dim SortOrder As C1.Win.C1FlexGrid.SortFlags

        flxInfo.BeginUpdate()
        ' The user's sort is saved here and reapplied after the rows are rewritten. Without a
        ' saved sort, the grid sorts ascending by ID.
        If flxInfo.SortColumn IsNot Nothing Then
            lSortIndex = flxInfo.SortColumn.Index
            SortOrder = flxInfo.SortColumn.Sort
        Else
            lSortIndex = -1
        End If
        flxInfo.Rows.Count = lRecordCount + lRowOffset
        For lIndex As Integer = 1 To lRecordCount
            ' UserData keeps the record index (1 to lRecordCount) on the row, so handlers still
            ' find the right recording after sorting.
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
        ' The current recording is marked bold with a right arrow only outside overlay mode.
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
    Private Sub lnChartRange_MouseDown(sender As Object, e As MouseEventArgs) Handles lnChartRange.MouseDown
        If e.Button = MouseButtons.Left Then
            eMouseDownPos = e.Location

            ' There are three drag modes. Grabbing cursor 1 or 2 resizes the range. Grabbing
            ' inside the band moves it. Anywhere else starts a new range.
            If lnChartRange.ViewXY.LineSeriesCursors(1).IsPositionOver(e.X, e.Y, False) OrElse lnChartRange.ViewXY.LineSeriesCursors(2).IsPositionOver(e.X, e.Y, False) Then
                bMoveRange = True
            ElseIf lnChartRange.ViewXY.Bands(0).IsPositionOver(e.X, e.Y, False) Then
                bDragRange = True
                Dim fDragRangeMousePos As Double
                lnChartRange.ViewXY.XAxes(0).CoordToValue(e.X, fDragRangeMousePos, False, True)
                ' The pointer's offset from the band start is stored so the band does not jump
                ' when moved. For example, with band 10 to 30 and a click at 18, the offset is 8
                ' and the size is 20.
                If lnChartRange.ViewXY.Bands(0).ValueBegin < fDragRangeMousePos Then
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
    Private Sub GetRelativeCursorValues(ByVal fXValue As Double)
        fRelativeXOrigin = fXValue
        For lIndex As Integer = 0 To lParamsCount - 1
            ' Only channels with loaded data get a relative cursor value.
            If sGraph(lIndex).bDataLoaded Then GetRelativeCursorValue(lIndex)
        Next

    End Sub


End Class
