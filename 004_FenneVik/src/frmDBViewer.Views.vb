' Saved views are stored in the SQLite tables ViewInfo and ViewData: one ViewInfo row per view and
' one ViewData row per parameter, with each row holding display settings. ShowView reads a view's
' rows into sGraph. It then pushes those values into the parameter grid and both charts, and
' finally restores the display start and time base through ShowInChart. The flxViews grid lists
' one view per row below lRowOffset header rows, and each row's UserData holds its index into
' sViewInfo. Click, double-click and menu handlers turn grid actions into ShowView, DeleteView or
' SaveView calls. lCurrentView is shared state naming the applied view, which the grid marks with
' the ArrowRight image.
Imports System.IO
Imports System.Data.SQLite
Imports C1.Win.C1FlexGrid
Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

    '*********************************************************************
    'Data base variables
    '*********************************************************************

    '*********************************************************************
    'View variables and function
    '*********************************************************************
    ''' <summary>
    ''' Applies a saved view to the charts and the parameter grid. lRowIndex is an index into
    ''' sViewInfo, not a grid row. Every BeginUpdate here is paired with an EndUpdate at the end.
    ''' </summary>
    Private Sub ShowView(ByVal lRowIndex As Integer)
        Dim lRecordID As Integer
        Dim x As Integer, y As Integer, t As Double
        Cursor.Current = Cursors.WaitCursor
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        flxParams.BeginUpdate()
        flxViews.BeginUpdate()
        ' Sets the previously applied view's arrow back to ArrowDown, assuming that view sits at
        ' grid row lCurrentView + lRowOffset.
        If lCurrentView >= 0 Then flxViews.SetCellImage(lCurrentView + lRowOffset, flxViews.Cols("Option").Index, imgList.Images("ArrowDown"))
        lCurrentView = lRowIndex

        'Set group mode
        For x = 1 To lRecordCount
            sRecordInfo(x).bUseForGrouping = False
        Next

        Using sCmd As SQLiteCommand = sDB.CreateCommand
            ' A view with lRecordID >= 0 belongs to a single recording, while a negative value
            ' marks a view that combines several recordings.
            If sViewInfo(lCurrentView).lRecordID >= 0 Then
                lRecordID = sViewInfo(lCurrentView).lRecordID
                ' Searches for the recording only when the current one differs. If no ID matches,
                ' lRecordIndex keeps its old value.
                If sRecordInfo(lRecordIndex).lID <> lRecordID Then
                    For x = 1 To lRecordCount
                        If sRecordInfo(x).lID = lRecordID Then
                            lRecordIndex = x
                            Exit For
                        End If
                    Next
                End If
                ' In combined mode, the chosen recording's ID is written as CurveIndex into the
                ' RecordInfo row of sRecordInfo(1) before ChangeGrouping(False). Otherwise
                ' LoadCurve loads it directly.
                If bCombineRecordings Then
                    'Update active recording
                    Dim sData As New Dictionary(Of String, Object)
                    sData.Add("@CurveIndex", sRecordInfo(lRecordIndex).lID)
                    UpdateRow(DatabaseTable.RecordInfo, sData, sRecordInfo(1).lID, sDB)
                    ChangeGrouping(False)
                    ' Set again after ChangeGrouping, so the queries below use the view passed in.
                    lCurrentView = lRowIndex
                Else
                    LoadCurve()
                End If

                sCmd.CommandText = $"SELECT * FROM {DatabaseTable.ViewData} WHERE ViewID = {sViewInfo(lCurrentView).lID.ToString()}"
                Using sRead As SQLiteDataReader = sCmd.ExecuteReader
                    'Load graph info
                    While sRead.Read()
                        ' ParamID is 1-based and sGraph is 0-based, so ParamID 1 fills sGraph(0).
                        y = GetReaderInteger(sRead, "ParamID") - 1
                        With sGraph(y)
                            ' Flags are stored as integers, and any nonzero value counts as true.
                            .bVisible = GetReaderInteger(sRead, "Visible") <> 0
                            .bSeriesInverted = GetReaderInteger(sRead, "Inverted") <> 0
                            .bSeriesHighLight = GetReaderInteger(sRead, "Highlight") <> 0
                            .fGraphMin = GetReaderDouble(sRead, "GraphMin")
                            .fGraphMax = GetReaderDouble(sRead, "GraphMax")
                            .lColorDark = GetReaderInteger(sRead, "ColorBlack")
                            .lColorBright = GetReaderInteger(sRead, "ColorBright")
                        End With
                    End While
                End Using
            Else
                'Combining recording expected
                sCmd.CommandText = $"SELECT RecordID,TimeOffset FROM ViewData WHERE ViewID = {sViewInfo(lCurrentView).lID.ToString()} GROUP BY RecordID;"
                ' GROUP BY RecordID yields one row per recording, which supplies that recording's
                ' time shift.
                Using sRead = sCmd.ExecuteReader
                    While sRead.Read
                        lRecordID = GetReaderInteger(sRead, "RecordID")
                        t = GetReaderDouble(sRead, "TimeOffset")
                        ' FindIndex returns -1 for a recording that no longer exists, and such
                        ' rows are skipped.
                        y = Array.FindIndex(sRecordInfo, Function(f As RecordInfoStruct) f.lID = lRecordID)
                        If y >= 0 Then
                            sRecordInfo(y).bUseForGrouping = True
                            sRecordInfo(y).fTimeBaseShiftOffset = t
                        End If
                    End While
                End Using
                ' Grouping is switched on and the group series are built before the second query,
                ' which matches sGraph entries by parameter ID and recording position.
                bCombineRecordings = True
                UpdateGroupSeries()
                ChangeGrouping(True)
                lCurrentView = lRowIndex

                sCmd.CommandText = $"SELECT * FROM {DatabaseTable.ViewData} WHERE ViewID = {sViewInfo(lCurrentView).lID.ToString()}"
                Using sRead = sCmd.ExecuteReader
                    'Load graph info
                    While sRead.Read()
                        ' In a combined view, a series is identified by the pair ParamID and
                        ' recording position. For example, ParamID 3 of the recording at position
                        ' 2 updates the sGraph entry with lID 3 and lRecIndex 2. Rows with no
                        ' matching entry are ignored.
                        Dim lSerieNo As Integer = GetReaderInteger(sRead, "ParamID")
                        lRecordID = GetReaderInteger(sRead, "RecordID")
                        y = Array.FindIndex(sRecordInfo, Function(f As RecordInfoStruct) f.lID = lRecordID)
                        If y >= 0 Then
                            x = Array.FindIndex(sGraph, Function(f As GraphStruct) f.lID = lSerieNo AndAlso f.lRecIndex = y)
                            If x >= 0 Then
                                With sGraph(x)
                                    .bVisible = GetReaderInteger(sRead, "Visible") <> 0
                                    .bSeriesInverted = GetReaderInteger(sRead, "Inverted") <> 0
                                    .bSeriesHighLight = GetReaderInteger(sRead, "Highlight") <> 0
                                    .fGraphMin = GetReaderDouble(sRead, "GraphMin")
                                    .fGraphMax = GetReaderDouble(sRead, "GraphMax")
                                    .lColorDark = GetReaderInteger(sRead, "ColorBlack")
                                    .lColorBright = GetReaderInteger(sRead, "ColorBright")
                                End With
                            End If
                        End If
                    End While
                End Using
            End If
            ' A stored X axis is applied. When none is stored and the chart is in XY mode,
            ' ChangeXAxis(-1) is called instead.
            If sViewInfo(lCurrentView).lXAxis >= 0 Then
                ChangeXAxis(sViewInfo(lCurrentView).lXAxis)
            Else
                If bXYChartMode Then ChangeXAxis(-1)
            End If
            'Load parameter info
            For x = lRowOffset To flxParams.Rows.Count - 1
                ' Only parameter rows with UserData are handled. The Index column gives the sGraph
                ' position, which is range-checked against lParamsCount.
                If Not flxParams.Rows(x).UserData Is Nothing Then
                    y = flxParams.Item(x, flxParams.Cols("Index").Index)
                    If y >= 0 And y < lParamsCount Then
                        With sGraph(y)
                            flxParams.Item(x, flxParams.Cols("Min").Index) = GetGraphFormat(y, .fGraphMin)
                            ' In this mode the Max column shows the span. For example, min 10 and
                            ' max 50 display as 40.
                            If bMinOffsetOrMinMax Then
                                flxParams.Item(x, flxParams.Cols("Max").Index) = GetGraphFormat(y, .fGraphMax - .fGraphMin)
                            Else
                                flxParams.Item(x, flxParams.Cols("Max").Index) = GetGraphFormat(y, .fGraphMax)
                            End If
                            ' In XY mode, the parameter used as the X axis sets the X range
                            ' instead of a Y axis.
                            If bXYChartMode AndAlso y = lXAxisIndex Then
                                'X axis
                                lnChartMain.ViewXY.XAxes.Item(0).SetRange(.fGraphMin, .fGraphMax)
                            Else
                                ' The main chart's Y axis is skipped only when the parameter is
                                ' binary and binary chart mode is on. The range chart below always
                                ' gets the range.
                                If (Not sGraph(y).bIsBinary) Or (Not bBinaryChartMode = True) Then lnChartMain.ViewXY.YAxes.Item(y).SetRange(.fGraphMin, .fGraphMax)
                            End If
                            lnChartRange.ViewXY.YAxes.Item(y).SetRange(.fGraphMin, .fGraphMax)
                            ' These setters run after sGraph has been updated from the view, so
                            ' they read the restored values.
                            SetDataSeriesHightlightState(y) 'Set the current highlight state
                            SetDataSeriesInvertedState(y) 'Change the invertion state Inverted definition
                            ' The grid's Visible cell is written before SetDataSeriesVisibleState
                            ' applies it to the series.
                            flxParams.Item(x, "Visible") = .bVisible
                            SetDataSeriesVisibleState(y)
                            ShowParamsIcon(x)
                        End With
                    End If
                End If
            Next

            'Change time base
            sCmd.CommandText = $"SELECT DisplayStart FROM {DatabaseTable.ViewInfo} WHERE ID = {sViewInfo(lCurrentView).lID.ToString()}"
            'Set display start and time base and show
            If bRealDateOrTimeBase Then
                ' DisplayStart is stored in multiples of fTimeBaseMin. In real-date mode it is
                ' added as an offset to the recording's fRealDateDisplayStart.
                fDisplayStart = sRecordInfo(lRecordIndex).fRealDateDisplayStart + (sCmd.ExecuteScalar * fTimeBaseMin)
            Else
                fDisplayStart = sCmd.ExecuteScalar
            End If
            sCmd.CommandText = $"SELECT TimeBase FROM {DatabaseTable.ViewInfo} WHERE ID = {sViewInfo(lCurrentView).lID.ToString()}"
            ' TimeBase uses the same scaling. For example, a stored 50 with fTimeBaseMin 0.1 gives
            ' 5.
            fTimeBase = sCmd.ExecuteScalar * fTimeBaseMin
            ' The start and end of the window are divided by fTimeBaseFactor before being passed
            ' to the chart.
            ShowInChart(fDisplayStart / fTimeBaseFactor, (fDisplayStart + fTimeBase) / fTimeBaseFactor, False)
        End Using
        'Mark view
        lRowIndex = flxViews.FindRow(lCurrentView, lRowOffset, flxViews.Cols("Index").Index, False, True, False)
        ' lRowIndex now holds the grid row found by searching the Index column for lCurrentView.
        flxViews.SetCellImage(lRowIndex, flxViews.Cols("Option").Index, imgList.Images("ArrowRight"))
        flxViews.RowSel = lRowIndex
        ' Closes each BeginUpdate opened at the start, then repaints.
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
        flxParams.EndUpdate()
        flxViews.EndUpdate()
        lnChartMain.Refresh()
        lnChartRange.Refresh()
        flxParams.Refresh()
        flxViews.Refresh()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' lRowIndex is an index into sViewInfo. The view's ViewInfo row and all its ViewData rows are
    ''' deleted, then LoadViews rebuilds the list. lCurrentView is not changed here.
    ''' </summary>
    Private Sub DeleteView(ByVal lRowIndex As Integer)
        Cursor.Current = Cursors.WaitCursor
        Dim lViewIndex As Integer = lRowIndex
        Using sCmd As SQLiteCommand = sDB.CreateCommand
            sCmd.CommandText = $"DELETE FROM {DatabaseTable.ViewInfo} WHERE ID = {sViewInfo(lViewIndex).lID.ToString()}"
            sCmd.ExecuteNonQuery()
            sCmd.CommandText = $"DELETE FROM {DatabaseTable.ViewData} WHERE ViewID = {sViewInfo(lViewIndex).lID.ToString()}"
            sCmd.ExecuteNonQuery()
        End Using
        LoadViews()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuAddView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddView.Click, mnuAddViewGrid.Click
        ' -1 asks SaveView to create a new view.
        SaveView(-1)
    End Sub

    Private Sub mnuUpdateView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateView.Click
        ' Overwrites the view currently applied.
        SaveView(lCurrentView)
    End Sub

    Private Sub mnuUpdateViewGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateViewGrid.Click
        ' Converts the selected grid row to a view index by subtracting the header rows.
        SaveView(flxViews.RowSel - lRowOffset)
    End Sub

    Private Sub flxViews_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flxViews.MouseDown
        ' Hit-tests the mouse position to find which cell was clicked.
        Dim lCol As Integer = flxViews.HitTest(e.X, e.Y).Column
        Dim lRow As Integer = flxViews.HitTest(e.X, e.Y).Row
        ' Ignored until a database is open.
        If Not sDB Is Nothing Then
            If e.Button = Windows.Forms.MouseButtons.Left AndAlso lCol = flxViews.Cols("Option").Index Then
                'Option position then show menu
                If lRow = 0 Then
                    ' The header row's option cell clears the selection and offers adding a view.
                    flxViews.RowSel = -1
                    ShowMenuViewsInfo(-1, flxViews.Cols("Option").Left, e.Y) 'Add new view
                ElseIf lRow >= lRowOffset Then
                    ' Only view rows showing an arrow image open the menu, which receives the
                    ' row's UserData view index.
                    If Not flxViews.GetCellImage(lRow, lCol) Is Nothing AndAlso lRow > lRowOffset - 1 Then
                        ShowMenuViewsInfo(flxViews.Rows(lRow).UserData, flxViews.Cols("Option").Left, e.Y) 'Save or update view
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills the DisplayStart and TotalTime columns for every view and sets each row's arrow to
    ''' match lCurrentView.
    ''' </summary>
    Private Sub ShowViewStartAndTimeBase()
        Dim iRow As Integer, iIndex As Integer
        'Shows View start and time base in list selection
        flxViews.BeginUpdate()
        For iRow = 0 To lViewCount - 1
            With sViewInfo(iRow)
                ' Each row is located by view ID in the Id column, not by position.
                iIndex = flxViews.FindRow(.lID, lRowOffset, flxViews.Cols("Id").Index, False, True, False)
                Dim lViewRecID As Integer = .lRecordID
                Dim lRecPos As Integer = Array.FindIndex(sRecordInfo, Function(f As RecordInfoStruct) f.lID = lViewRecID)
                ' Real-date text is used only when the view belongs to a recording that still
                ' exists. The offset is added to fRealDateStart as an OLE Automation date, and
                ' line breaks in the format become two spaces so the text stays on one line.
                If bRealDateOrTimeBase AndAlso .lRecordID >= 0 AndAlso lRecPos >= 0 Then
                    flxViews.Item(iIndex, flxViews.Cols("DisplayStart").Index) = String.Format("{0:" & Replace(sDateTimeFormat.Trim, vbCrLf, "  ") & "}", Date.FromOADate(sRecordInfo(lRecPos).fRealDateStart + (sViewInfo(iRow).fDisplayStart * fTimeBaseMin)))
                Else
                    ' Otherwise the value is divided by the factor for sTimeBaseUnit. For example,
                    ' 2.5 with factor 1 and unit "s" shows as "2.500 s".
                    flxViews.Item(iIndex, flxViews.Cols("DisplayStart").Index) = (.fDisplayStart / GetTimeBaseFactor(sTimeBaseUnit)).ToString("0.000") & " " & sTimeBaseUnit
                End If
                flxViews.Item(iIndex, flxViews.Cols("TotalTime").Index) = (.fTimeBase / GetTimeBaseFactor(sTimeBaseUnit)).ToString("0.000") & " " & sTimeBaseUnit
                If iRow = lCurrentView Then
                    flxViews.SetCellImage(iIndex, flxViews.Cols("Option").Index, imgList.Images("ArrowRight"))
                Else
                    flxViews.SetCellImage(iIndex, flxViews.Cols("Option").Index, imgList.Images("ArrowDown"))
                End If
            End With
        Next
        ' Dates are left-aligned, while numbers are right-aligned so their decimals line up.
        If bRealDateOrTimeBase Then
            flxViews.Cols("DisplayStart").TextAlign = TextAlignEnum.LeftCenter
        Else
            flxViews.Cols("DisplayStart").TextAlign = TextAlignEnum.RightCenter
        End If
        flxViews.EndUpdate()
    End Sub

    Private Sub flxViews_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxViews.AfterEdit
        ' Grid rows map to sViewInfo by subtracting lRowOffset.
        If e.Row >= lRowOffset Then
            With sViewInfo(e.Row - lRowOffset)
                ' Writes to the database only when the comment actually changed, updating just the
                ' Comment field of that view's ViewInfo row.
                If .sComment <> flxViews.Item(e.Row, flxViews.Cols("Comment").Index) Then
                    .sComment = flxViews.Item(e.Row, flxViews.Cols("Comment").Index)
                    'Save into file the new comment only
                    Using sDB.CreateCommand
                        Dim sData As New Dictionary(Of String, Object)
                        sData.Add("@Comment", sViewInfo(e.Row - lRowOffset).sComment)
                        UpdateRow(DatabaseTable.ViewInfo, sData, .lID, sDB)
                    End Using
                End If
            End With
        End If
    End Sub

    Private Sub flxViews_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxViews.MouseEnterCell
        ' Highlights the option cell under the mouse in the header row and the view rows. The
        ' "New" style is created on first use.
        If e.Col = flxViews.Cols("Option").Index And (e.Row = 0 Or e.Row >= lRowOffset) Then
            'Create new style
            If flxViews.Styles.Item("New") Is Nothing Then flxViews.Styles.Add("New")
            With flxViews.Styles.Item("New")
                .BackColor = SystemColors.ControlDark
                flxViews.SetCellStyle(e.Row, e.Col, flxViews.Styles.Item("New"))
            End With
        End If
    End Sub

    Private Sub flxViews_MouseLeaveCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxViews.MouseLeaveCell
        If e.Col = flxViews.Cols("Option").Index And (e.Row = 0 Or e.Row >= lRowOffset) Then
            ' Removing the whole style drops the highlight.
            If Not flxViews.Styles.Item("New") Is Nothing Then flxViews.Styles.Remove("New")
        End If
    End Sub

    Private Sub mnuShowView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowView.Click
        If flxViews.RowSel >= lRowOffset Then ShowView(flxViews.Rows(flxViews.RowSel).UserData)
    End Sub

    Private Sub flxViews_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxViews.DoubleClick
        ' Double-clicks on the Comment column are left for editing rather than showing the view.
        If flxViews.RowSel >= lRowOffset AndAlso Not flxViews.ColSel = flxViews.Cols("Comment").Index Then ShowView(flxViews.Rows(flxViews.RowSel).UserData)
    End Sub

    Private Sub mnuDeleteView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteView.Click
        If flxViews.RowSel >= lRowOffset Then DeleteView(flxViews.Rows(flxViews.RowSel).UserData)
    End Sub

    Private Sub mnuRestoreDefaultLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRestoreDefaultLayout.Click
        Cursor.Current = Cursors.WaitCursor
        Dim My_Stream As Stream
        ' The default layout is held as a resource string, which is turned into bytes with the
        ' default encoding for RestoreLayout.
        My_Stream = New MemoryStream(System.Text.Encoding.Default.GetBytes(My.Resources.DBViewerDefaultLayout))
        C1.Win.C1Command.C1DockingTab.RestoreLayout(Me, My_Stream)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub mnuLockLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLockLayout.Click
        ' Toggles the lock, and floating panels are disallowed while it is locked.
        bLayoutIsLocked = Not bLayoutIsLocked
        dtDock.AllowFloat = Not bLayoutIsLocked
    End Sub
End Class
