' Builds and drives the database viewer's parameter grid, and the grouping checkboxes of the
' record info grid. InitParamsGrid lays out flxParams with a header row, a filter row, five
' leading columns and the parameter columns in an order restored from the registry, and it
' registers named number-format styles. Each data row keeps a series number in UserData that
' indexes sGraph. The edit and selection handlers use that number to block some edits, and the
' Visible checkbox goes through SetDataSeriesVisibleState, which loads data on demand and keeps
' both charts in step. Checking a record in flxInfo regroups the series and reloads the current
' record.
Imports System.Data.SQLite
Imports System.Runtime.InteropServices
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SuperTooltip
Imports Lcc.ClassicColors
Imports Lcc.CustomColors
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.SeriesXY

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region "Data"

#End Region

#Region "Parameter Grid"

    ''' <summary>
    ''' Rebuilds flxParams from scratch: it clears the grid and leaves it disabled with only the two
    ''' top rows, so it must run before data rows are added. Any exception is shown in a message box
    ''' and not rethrown.
    ''' </summary>
    Private Sub InitParamsGrid()
        Try

            With flxParams
                .BeginUpdate()
                .Clear()

                ' Working copy of the default column names. Entries are blanked as they are
                ' placed, so each name is used once, while sParamColumnNamesInit stays intact for
                ' the fallback below.
                Dim sParamColumnNames(sParamColumnNamesInit.Length - 1) As String

                Array.Copy(sParamColumnNamesInit, sParamColumnNames, sParamColumnNamesInit.Length)

                .Rows.Fixed = 1 'needed for border row in print
                ' Row 0 is the fixed header and row 1 holds the filter row, so data rows start at
                ' lRowOffset = 2. The handlers below ignore rows under this offset.
                lRowOffset = 2
                .Rows.Count = lRowOffset
                flxParamsFilter = New cFilterRow(flxParams, 1, SortFlags.Descending)
                flxParamsFilter.Visible = bFilterVisible
                ' Option, Visible, Color, Index and RecIndex come before the parameter columns.
                ' Index and RecIndex are hidden and only carry lookup numbers.
                lFixedCols = 5
                .Cols.Count = lFixedCols + sParamColumnNamesInit.Count
                .Rows(0).UserData = 0
                .Cols.Fixed = 1

                .Cols(0).Name = "Option" '1
                .Cols(1).Name = "Visible" '2
                .Cols(2).Name = "Color" '3
                .Cols(3).Name = "Index" '4
                .Cols(3).Visible = False
                .Cols(4).Name = "RecIndex" '5
                .Cols(4).Visible = False

                Dim iRegIndex As Integer
                For i = 0 To sParamColumnNames.Count - 1
                    ' Slot i reads its source name index from registry value "col" & i, defaulting
                    ' to i. A stored index that is out of range, points to a name already placed,
                    ' or lands on a slot that already has a name makes the whole order fall back
                    ' to the defaults, and the loop stops. Example: if col0 and col1 both store 2,
                    ' col0 takes name 2, col1 finds that entry blanked, and every parameter column
                    ' is renamed in default order.
                    iRegIndex = modRegistry.GetRegistry("DBViewer\GridColumnOrderIndex", "col" & i.ToString, i)
                    If iRegIndex >= 0 AndAlso iRegIndex < sParamColumnNames.Count AndAlso sParamColumnNames(iRegIndex) <> "" AndAlso flxParams.Cols(i + lFixedCols).Name = "" Then
                        .Cols(i + lFixedCols).Name = sParamColumnNames(iRegIndex)
                        sParamColumnNames(iRegIndex) = ""
                    Else
                        For j = 0 To sParamColumnNames.Count - 1
                            .Cols(j + lFixedCols).Name = sParamColumnNamesInit(j)
                        Next
                        Exit For
                    End If
                Next

                ' Option, Visible and Color get fixed widths. The other widths come from
                ' DBViewer\GridPosition registry values with the shown defaults, and these lookups
                ' by name rely on each of the names having been placed above.
                .Cols("Option").Width = 30
                .Cols("Visible").Width = 30
                .Cols("Color").Width = 20
                .Cols("Number").Width = modRegistry.GetRegistry("DBViewer\GridPosition", "Number", 55)
                .Cols("Name").Width = modRegistry.GetRegistry("DBViewer\GridPosition", "Name", 125)
                .Cols("Min").Width = modRegistry.GetRegistry("DBViewer\GridPosition", "Min", 50)
                .Cols("Max").Width = modRegistry.GetRegistry("DBViewer\GridPosition", "Max", 50)
                .Cols("Unit").Width = modRegistry.GetRegistry("DBViewer\GridPosition", "Unit", 35)
                .Cols("CursorValue").Width = modRegistry.GetRegistry("DBViewer\GridPosition", "CursorValue", 70)
                .Cols("DataMin").Width = modRegistry.GetRegistry("DBViewer\GridPosition", "DataMin", 50)
                .Cols("DataMax").Width = modRegistry.GetRegistry("DBViewer\GridPosition", "DataMax", 50)
                .Cols("DataAvg").Width = modRegistry.GetRegistry("DBViewer\GridPosition", "DataAvg", 50)

                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle 'XYSN-1219
                .Cols("Option").ImageAlign = ImageAlignEnum.CenterCenter
                .Cols("Visible").ImageAlign = ImageAlignEnum.CenterCenter

                Dim lWidth As Integer
                ' lWidth sums the Width of every column, the hidden Index and RecIndex included,
                ' and later sets the grid's width.
                For Each Col As Column In flxParams.Cols
                    lWidth += Col.Width
                    ' Only Min, Max and the Visible checkbox can be edited. The three icon columns
                    ' also cannot be dragged or resized by the user.
                    If Col.Name = "Min" Or Col.Name = "Max" Or Col.Name = "Visible" Then
                        Col.AllowEditing = True
                    Else
                        Col.AllowEditing = False
                    End If

                    If Col.Name <> "Visible" And Col.Name <> "Option" And Col.Name <> "Color" Then
                        Col.AllowDragging = True
                    Else
                        Col.AllowDragging = False
                    End If

                    If Col.Name <> "Visible" And Col.Name <> "Option" And Col.Name <> "Color" Then
                        Col.AllowResizing = True
                    Else
                        Col.AllowResizing = False
                    End If

                    If Col.Name <> "Col" Then
                        Col.AllowSorting = True
                        Col.AllowFiltering = AllowFiltering.Custom
                    Else
                        Col.AllowSorting = False
                        Col.AllowFiltering = AllowFiltering.None
                    End If

                    ' A Boolean column shows checkboxes, so Visible raises CellChecked below.
                    ' Every column not named here, such as Min, Max, CursorValue and the Data
                    ' columns, is typed Double.
                    If Col.Name = "Visible" Then
                        Col.DataType = GetType(Boolean)
                    ElseIf Col.Name = "Number" OrElse Col.Name = "Color" OrElse Col.Name = "Index" OrElse Col.Name = "RecIndex" Then
                        Col.DataType = GetType(Integer)
                    ElseIf Col.Name = "Name" OrElse Col.Name = "Unit" Then
                        Col.DataType = GetType(String)
                    Else
                        Col.DataType = GetType(Double)
                    End If

                    Select Case Col.Name
                        Case "Name", "Unit"
                            Col.TextAlign = TextAlignEnum.LeftCenter
                        Case "Visible", "Option"
                            Col.TextAlign = TextAlignEnum.CenterCenter
                        Case Else
                            Col.TextAlign = TextAlignEnum.RightCenter
                    End Select
                Next

                .Size = New Drawing.Size(lWidth, .Height)
                .AllowSorting = AllowSortingEnum.SingleColumn
                .AllowDragging = AllowDraggingEnum.Columns
                .ShowSortPosition = ShowSortPositionEnum.None
                .UseCompatibleTextRendering = False
                .Styles.EmptyArea.BackColor = SystemColors.Control
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None

                .Styles.Normal.ImageAlign = ImageAlignEnum.CenterCenter
                ' The Option column shows an arrow image in the header and a filter image in the
                ' filter row.
                .SetCellImage(0, .Cols("Option").Index, imgList.Images("ArrowDown"))
                .SetCellImage(1, .Cols("Option").Index, imgList.Images("Filter"))
                .ScrollBars = ScrollBars.Both
                .Enabled = False
                .Rows.DefaultSize = -1

                ' DataMin, DataMax and DataAvg are shown only when bShowDataMinMax is set; their
                ' widths are restored above either way.
                If bShowDataMinMax Then
                    .Cols("DataMin").Visible = True
                    .Cols("DataMax").Visible = True
                    .Cols("DataAvg").Visible = True
                Else
                    .Cols("DataMin").Visible = False
                    .Cols("DataMax").Visible = False
                    .Cols("DataAvg").Visible = False
                End If

                'MSDE-97
                .AllowMerging = AllowMergingEnum.Nodes
                ' Adds named cell styles whose names equal their format strings, except FormatHex,
                ' which only forces string data. They stay in the grid's Styles collection after
                ' this method, so they can be fetched by name; the array only holds them during
                ' setup.
                Dim oStyleArray(10) As CellStyle
                oStyleArray(0) = .Styles.Add("0")
                oStyleArray(0).Format = "0"

                oStyleArray(1) = .Styles.Add("0.0")
                oStyleArray(1).Format = "0.0"

                oStyleArray(2) = .Styles.Add("0.00")
                oStyleArray(2).Format = "0.00"

                oStyleArray(3) = .Styles.Add("0.000")
                oStyleArray(3).Format = "0.000"

                oStyleArray(4) = .Styles.Add("FormatHex")
                oStyleArray(4).DataType = GetType(String)

                ' A backslash makes the next character a literal in a .NET custom numeric format,
                ' so 10203 shown with "00\.0\.00" reads "10.2.03".
                oStyleArray(5) = .Styles.Add("00\.0\.00")
                oStyleArray(5).Format = "00\.0\.00"

                oStyleArray(6) = .Styles.Add("00\.00\.00")
                oStyleArray(6).Format = "00\.00\.00"

                oStyleArray(7) = .Styles.Add("0000")
                oStyleArray(7).Format = "0000"

                oStyleArray(8) = .Styles.Add("00000")
                oStyleArray(8).Format = "00000"

                oStyleArray(9) = .Styles.Add("00\:00")
                oStyleArray(9).Format = "00\:00"
                oStyleArray(9).DataType = GetType(String)

                oStyleArray(10) = .Styles.Add("00\.00")
                oStyleArray(10).Format = "00\.00"
                '/MSDE-97

                .EndUpdate()
                .Refresh()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Blocks editing of Min and Max for a binary series while binary chart mode is on. UserData of
    ''' a data row is the sGraph index.
    ''' </summary>
    Private Sub flxParams_BeforeEdit(sender As Object, e As RowColEventArgs) Handles flxParams.BeforeEdit
        If e.Row >= lRowOffset AndAlso flxParams.Rows(e.Row).UserData IsNot Nothing Then
            If sGraph(CInt(flxParams.Rows(e.Row).UserData)).bIsBinary AndAlso bBinaryChartMode Then
                If e.Col = flxParams.Cols("Min").Index Or e.Col = flxParams.Cols("Max").Index Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancels a selection on a data row that starts and ends in the Color column, so clicking a
    ''' color swatch leaves the selection where it was. Ranges that span more columns pass.
    ''' </summary>
    Private Sub flxParams_BeforeSelChange(sender As Object, e As RangeEventArgs) Handles flxParams.BeforeSelChange
        If e.NewRange.r1 >= lRowOffset AndAlso flxParams.Rows(e.NewRange.r1).UserData IsNot Nothing Then
            If e.NewRange.c1 = flxParams.Cols("Color").Index And e.NewRange.c2 = flxParams.Cols("Color").Index Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Header and filter rows are ignored. The selection end is set to the edited row, and the
    ''' highlight is shown only while the grid has focus and bTab is not set; bFlxGrdOut is raised
    ''' for other code to read.
    ''' </summary>
    Private Sub flxParams_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxParams.AfterEdit
        If e.Row < lRowOffset Then Exit Sub
        Dim oGrid As C1FlexGrid = DirectCast(sender, C1FlexGrid)
        oGrid.RowSel = e.Row
        If oGrid.Focused And Not bTab Then
            oGrid.HighLight = HighLightEnum.Always
        Else
            oGrid.HighLight = HighLightEnum.Never
        End If
        bFlxGrdOut = True

    End Sub

    Private Sub flxParams_GotFocus(sender As Object, e As EventArgs) Handles flxParams.GotFocus
        Dim oGrid As C1FlexGrid = DirectCast(sender, C1FlexGrid)

        ' Same highlight rule as in AfterEdit, applied when the grid gets focus.
        If Not bTab Then
            oGrid.HighLight = HighLightEnum.Always
        End If
    End Sub

    Private Sub flxParams_CellChecked(sender As Object, e As RowColEventArgs) Handles flxParams.CellChecked
        ' Stores the Visible checkbox state in sGraph for the row's series and applies it. Nothing
        ' happens before a database is open or on the header and filter rows.
        If sDB Is Nothing Or e.Row < lRowOffset Then Exit Sub
        Dim lSeriesNo As Integer = CInt(flxParams.Rows(e.Row).UserData)
        If flxParams.GetCellCheck(e.Row, e.Col) = CheckEnum.Unchecked Then
            sGraph(lSeriesNo).bVisible = False
        Else
            sGraph(lSeriesNo).bVisible = True
        End If
        SetDataSeriesVisibleState(lSeriesNo)

    End Sub
    '*********************************************************************************************************************************************
    'Description: toggles/setsvisibility of data series with sot Graph.bVisible value
    '
    '
    'Parameters: lSeriesNo  
    '
    'Returns:
    '
    '*********************************************************************************************************************************************
    Private Sub SetDataSeriesVisibleState(ByVal lSeriesNo As Object)
        ' Shows or hides one series in both charts and refreshes its grid row. lSeriesNo arrives
        ' as Object and is converted with CInt or CShort at each use.
        Dim lRow As Integer
        Dim sDBCommand As String
        ' Both charts and the grid stay in update mode for the whole change and are released
        ' together at the end.
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        flxParams.BeginUpdate()
        ' The row is found through the hidden Index column, from the first data row, so this still
        ' works after sorting or filtering. The full-match flag keeps series 1 from matching a row
        ' whose Index is 12.
        lRow = flxParams.FindRow(lSeriesNo.ToString, lRowOffset,
                                flxParams.Cols("Index").Index, False, True, False)
        ' A hidden series gets its cursor and statistic cells blanked.
        If sGraph(CInt(lSeriesNo)).bVisible = False Then
            flxParams.Item(lRow, "CursorValue") = String.Empty
            flxParams.Item(lRow, "DataMin") = String.Empty
            flxParams.Item(lRow, "DataMax") = String.Empty
            flxParams.Item(lRow, "DataAvg") = String.Empty
        Else
            ' Data not yet loaded are fetched with the record's command string and its
            ' fMainDeltaDateDiff, and the cursor value is refreshed only while main cursor 1 is
            ' visible. Already loaded series refill DataMin, DataMax and DataAvg from the cached
            ' values through GetGraphFormat.
            If sGraph(CInt(lSeriesNo)).bDataLoaded = False Then
                sDBCommand = sRecordInfo(sGraph(CInt(lSeriesNo)).lRecIndex).sDataCmdString
                LoadData(sDBCommand, lnChartMain, sRecordInfo(sGraph(CInt(lSeriesNo)).lRecIndex).fMainDeltaDateDiff)
                If lnChartMain.ViewXY.LineSeriesCursors(1).Visible = True Then
                    GetRelativeCursorValue(CInt(lSeriesNo))
                End If
            Else
                flxParams.Item(lRow, "DataMin") = GetGraphFormat(CShort(lSeriesNo), sGraph(CInt(lSeriesNo)).fDataMin)
                flxParams.Item(lRow, "DataMax") = GetGraphFormat(CShort(lSeriesNo), sGraph(CInt(lSeriesNo)).fDataMax)
                flxParams.Item(lRow, "DataAvg") = GetGraphFormat(CShort(lSeriesNo), sGraph(CInt(lSeriesNo)).fDataAvg)
            End If
        End If
        ShowParamsIcon(lRow)
        ' The series number also indexes the chart series collections. XY mode uses freeform
        ' point-line series in the main chart, and the range chart always uses point-line series.
        If bXYChartMode Then
            lnChartMain.ViewXY.FreeformPointLineSeries(CInt(lSeriesNo)).Visible =
                sGraph(CInt(lSeriesNo)).bVisible
        Else
            lnChartMain.ViewXY.PointLineSeries(CInt(lSeriesNo)).Visible =
                sGraph(CInt(lSeriesNo)).bVisible
        End If
        lnChartRange.ViewXY.PointLineSeries(CInt(lSeriesNo)).Visible =
            sGraph(CInt(lSeriesNo)).bVisible
        ' Annotations and the binary parameter check follow the new visibility before the updates
        ' end.
        SetAnnotationVisibility(CInt(lSeriesNo))
        CheckBinaryParams() ''XYSW-148
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
        flxParams.EndUpdate()
    End Sub

    Private Sub flxInfo_CellChecked(sender As Object, e As RowColEventArgs) Handles flxInfo.CellChecked
        ' Ticking a record in flxInfo runs UpdateDBValues(True, False), sets bUseForGrouping on
        ' the record whose index is in UserData, rebuilds the group series and reloads the current
        ' file.
        If sDB Is Nothing Or e.Row < lRowOffset Then Exit Sub
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        UpdateDBValues(True, False)
        Dim lRecIndex As Integer = CInt(flxInfo.Rows(e.Row).UserData)
        If flxInfo.GetCellCheck(e.Row, e.Col) = CheckEnum.Unchecked Then
            sRecordInfo(lRecIndex).bUseForGrouping = False
        Else
            sRecordInfo(lRecIndex).bUseForGrouping = True
        End If
        UpdateGroupSeries()

        ' The flag is True only while LoadRecord runs, so code reached from it can tell that a
        ' grouping change is under way.
        bCombineRecordingsChangeInProgress = True 'XYSW-419
        ' The file comes from entry 31 of sFileDlg, path plus file name.
        LoadRecord(sFileDlg(31).sPath & sFileDlg(31).sFileName, -1) 'XYSW-148
        bCombineRecordingsChangeInProgress = False
        ' Updates end first, then both charts are redrawn explicitly.
        lnChartMain.EndUpdate() 'XYSW-153
        lnChartRange.EndUpdate()
        lnChartMain.Refresh()
        lnChartRange.Refresh()
    End Sub

    Private Sub flxInfo_BeforeEdit(sender As Object, e As RowColEventArgs) Handles flxInfo.BeforeEdit
        ' Keeps at least one record grouped: editing a checked cell is cancelled when exactly one
        ' record has bUseForGrouping. With two grouped, the uncheck goes through and leaves one.
        If sDB IsNot Nothing AndAlso e.Row >= lRowOffset AndAlso flxInfo.GetCellCheck(e.Row, e.Col) = CheckEnum.Checked AndAlso Array.FindAll(sRecordInfo, Function(f) f.bUseForGrouping).Count = 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub flxParams_KeyDown(sender As Object, e As KeyEventArgs) Handles flxParams.KeyDown
        ' Wraps keyboard moves: Down on the last row jumps to the first data row, and Up while on
        ' row 1 jumps to the last row. e.Handled stops the grid's own move. sender is an Object,
        ' so Row and Rows are resolved at run time.
        If sender.Row = sender.rows.count - 1 AndAlso e.KeyCode = Keys.Down Then    '' Prevent moving one row down If only one row remains
            sender.Row = lRowOffset
            e.Handled = True
        End If
        If sender.Row = 1 AndAlso e.KeyCode = Keys.Up Then                           ''Prevents the move to row 0 in params grid
            sender.Row = sender.rows.count - 1
            e.Handled = True
        End If

    End Sub

#End Region

End Class
