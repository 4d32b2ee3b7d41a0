' Adds data-tracking cursors to the charts and builds the text of their value readout. It also
' sets icons and cell styles on the parameter grid, writes curve settings to a .crv file, and
' loads and saves views in a SQLite database. AddDataCursor creates a LineSeriesCursor and binds
' it to one of ten SolveYValue handlers, chosen by how many cursors the chart already has.
' GetDataIndicatorValues reads every visible series at an X position, lists the values sorted by
' parameter number, and sets bAnnotationChanged. LoadViews fills sViewInfo and flxViews from the
' ViewInfo table. SaveView creates a new ViewInfo row when needed and then rewrites that view's
' ViewData rows, keeping lViewCount, sViewInfo and the grid rows (offset by lRowOffset) in step.
Imports C1.Win.C1FlexGrid
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Ultra
Imports LightningChartLib.WinForms.Charting.Views.ViewXY
Imports LightningChartLib.WinForms.Gauges.Starter
Imports System.Data.SQLite

Partial Friend Class frmDBViewer
    Inherits Form

    ''' <summary>
    ''' Creates one snapping cursor at fXValue and appends it to the chart's cursor list only after
    ''' it is fully configured. Chart names pick the styling: the print chart is drawn larger, the
    ''' range chart gets a plain thin cursor with no track point or value solving, and only the main
    ''' chart links the cursor to an annotation and a position-changed handler.
    ''' </summary>
    Private Sub AddDataCursor(ByRef ChartName As LightningChartLib.WinForms.Charting.LightningChart, ByVal fXValue As Double)
        Dim c As Color
        Dim fFontAndLineSize As Double
        ' The print chart scales line and marker sizes by 2.5, so its cursor line is 3 * 2.5 = 7.5
        ' wide and its track point 15 * 2.5 = 37.5 square; all other charts use factor 1.
        If ChartName.Name = "lnChartPrint" Then
            fFontAndLineSize = 2.5
        Else
            fFontAndLineSize = 1
        End If
        Dim datatrackCursor As LineSeriesCursor = New LightningChartLib.WinForms.Charting.Views.ViewXY.LineSeriesCursor(ChartName.ViewXY, ChartName.ViewXY.XAxes(0))
        With datatrackCursor
            .ValueAtXAxis = fXValue
            ' Dark gray is used for the value 0 of bDarkOrBrightBackground and always on the print
            ' chart, whatever the screen background; light gray is used otherwise.
            If bDarkOrBrightBackground = 0 OrElse ChartName.Name = "lnChartPrint" Then
                c = Color.DarkGray
            Else
                c = Color.LightGray
            End If
            .LineStyle.Color = c
            .Visible = True
            .SnapToPoints = True
            If ChartName.Name <> "lnChartRange" Then
                .Style = CursorStyle.CursorStyleMaterial
                .LineStyle.Width = 3 * fFontAndLineSize
                With .TrackPoint
                    .BodyThickness = 2 * fFontAndLineSize
                    .Shape = LightningChartLib.WinForms.Charting.Shape.Triangle
                    .Width = 15 * fFontAndLineSize
                    .Height = 15 * fFontAndLineSize
                    .GradientFill = GradientFillPoint.Solid
                    .Color1 = c
                End With
            Else
                .Style = CursorStyle.CursorStyleNormal
                .LineStyle.Width = 2
            End If
            If ChartName.Name = "lnChartMain" Then
                ' The annotation count is read before this cursor's own annotation exists, so the
                ' tag equals the index that an annotation appended next would take.
                .Tag = lnChartMain.ViewXY.Annotations.Count           'Link zu Annotation
                AddHandler .PositionChanged, AddressOf lnChartMain_DataIndicatorCursorPositionChanged
            End If
            If ChartName.Name <> "lnChartRange" Then
                .TrackLineSeries = AddressOf IsSeriesTrackable
                ' The count is taken before this cursor is added at the end of the method, so it
                ' is the new cursor's zero-based position. On the main chart two earlier cursors
                ' are subtracted: with 2 cursors already present the new one gets handler 0, with
                ' 5 it gets handler 3. A result outside 0 to 9 assigns no SolveYValue handler.
                Select Case If(ChartName.Name = "lnChartMain", lnChartMain.ViewXY.LineSeriesCursors.Count - 2, ChartName.ViewXY.LineSeriesCursors.Count)
                    Case 0
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator0
                    Case 1
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator1
                    Case 2
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator2
                    Case 3
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator3
                    Case 4
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator4
                    Case 5
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator5
                    Case 6
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator6
                    Case 7
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator7
                    Case 8
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator8
                    Case 9
                        .SolveYValue = AddressOf GetSeriesTrackPointDataIndicator9
                End Select
            End If
        End With
        ChartName.ViewXY.LineSeriesCursors.Add(datatrackCursor)
    End Sub

    ''' <summary>
    ''' Builds a multi-line readout for X position fXValue. The text starts with a language heading,
    ''' then has one aligned "No Name = Value Unit" line per visible parameter of recording
    ''' lRecIndex (or of all recordings when they are combined), then the X position as a date or a
    ''' number.
    ''' </summary>
    Private Function GetDataIndicatorValues(ByVal fXValue As Double, ByVal lRecIndex As Integer) As String
        Dim sString As String = String.Empty
        Dim SampleResult As LineSeriesValueSolveResult
        Dim dTemp As Double
        Dim RowDatenTable As DataTable = New DataTable
        Dim lMaxLen As Integer = 0
        Dim lMaxDataLen As Integer = 0
        Dim s As String
        RowDatenTable.Columns.Add("No", GetType(Integer))
        RowDatenTable.Columns.Add("Name", GetType(String))
        RowDatenTable.Columns.Add("Value", GetType(String))
        RowDatenTable.Columns.Add("Unit", GetType(String))
        ' The loop index addresses both sGraph and the main chart's PointLineSeries, so series
        ' order on the chart must match the parameter order.
        For lParam As Integer = 0 To lParamsCount - 1
            If sGraph(lParam).bVisible AndAlso (sGraph(lParam).lRecIndex = lRecIndex _
                                                        OrElse bCombineRecordings) Then
                SampleResult = lnChartMain.ViewXY.PointLineSeries(lParam).SolveYValueAtXValue(fXValue)
                'Solve Result values show start and end point after the cursor position. 
                If SampleResult.SolveStatus = LineSeriesSolveStatus.OK Then
                    ' The midpoint of the solved range is shown; for YMin 4 and YMax 6 the readout
                    ' shows 5. A failed solve passes NaN on to GetGraphFormat.
                    dTemp = (SampleResult.YMax + SampleResult.YMin) / 2
                Else
                    dTemp = Double.NaN
                End If
                s = GetGraphFormat(CShort(lParam), dTemp)
                RowDatenTable.Rows.Add(sGraph(lParam).lNumber, sGraph(lParam).sName, s, sGraph(lParam).sUnit)
                ' lMaxLen counts number and name without their separating space, and the padding
                ' adds that one back: number 12 with name "Temp" gives 6, so the label is padded
                ' to 7 characters, exactly "12 Temp".
                If sGraph(lParam).lNumber.ToString.Trim.Count + sGraph(lParam).sName.Trim.Count > lMaxLen Then _
                    lMaxLen = sGraph(lParam).lNumber.ToString.Trim.Count + sGraph(lParam).sName.Trim.Count
                ' The widest formatted value sets the right alignment; PadLeft(lMaxDataLen + 1)
                ' leaves at least one space after the "=".
                If s.Count > lMaxDataLen Then lMaxDataLen = s.Count
            End If
        Next
        sString = sLanguage(2347) & ControlChars.CrLf & ControlChars.CrLf
        ' Rows were added in parameter index order; sorting the view and copying it back into a
        ' table lists them by parameter number.
        RowDatenTable.DefaultView.Sort = "No ASC"
        RowDatenTable = RowDatenTable.DefaultView.ToTable
        For Each r As DataRow In RowDatenTable.Rows
            sString &= (r.Item("No").ToString + " " + r.Item("Name").ToString).PadRight(lMaxLen + 1) & " =" &
                r.Item("Value").ToString.PadLeft(lMaxDataLen + 1) & " " & r.Item("Unit").ToString & ControlChars.CrLf
        Next
        sString &= ControlChars.CrLf
        ' In real date mode the X value times fTimeBaseMin is read as an OLE Automation date. Line
        ' breaks in the stored date format are replaced by spaces so the timestamp stays on one
        ' line.
        If bRealDateOrTimeBase Then
            sString &= String.Format(sLanguage(181) & " {0:" & sDateTimeFormat.Replace(ControlChars.CrLf, " ").Trim & "}",
                            Date.FromOADate(fXValue * fTimeBaseMin))
        Else
            sString &= String.Format(sLanguage(181) & " {0:0.000} {1}", fXValue, cmbTimeBaseUnit.Text)
        End If
        'Needed position to refresh if cursor is moved programable
        bAnnotationChanged = True

        Return sString
    End Function

    ''' <summary>
    ''' Applies the named grid style to the six value columns of one parameter row; the style name
    ''' must already exist in flxParams.Styles.
    ''' </summary>
    Private Sub SetCellFormat(ByVal lRow As Integer, ByVal sStyleItem As String)
        flxParams.SetCellStyle(lRow, "CursorValue", flxParams.Styles.Item(sStyleItem))
        flxParams.SetCellStyle(lRow, "Min", flxParams.Styles.Item(sStyleItem))
        flxParams.SetCellStyle(lRow, "Max", flxParams.Styles.Item(sStyleItem))
        flxParams.SetCellStyle(lRow, "DataMin", flxParams.Styles.Item(sStyleItem))
        flxParams.SetCellStyle(lRow, "DataMax", flxParams.Styles.Item(sStyleItem))
        flxParams.SetCellStyle(lRow, "DataAvg", flxParams.Styles.Item(sStyleItem))
    End Sub

    ''' <summary>
    ''' Picks the Option column icon for a grid row. Node rows show ArrowDown. Outside combined mode
    ''' the parameter currently used as X axis shows XY. Otherwise a visible series shows Inverted
    ''' before Virtual or VirtualError, and a hidden series shows VirtualHide or Hide.
    ''' </summary>
    Private Sub ShowParamsIcon(ByVal lIndex As Integer)
        Dim sImageRef As String
        If flxParams.Rows(lIndex).IsNode Then
            sImageRef = "ArrowDown"
        Else
            ' The row's UserData holds the sGraph index, so the icon follows the right parameter
            ' even after the grid is sorted.
            Dim lParamIndex As Integer = CInt(flxParams.Rows(lIndex).UserData)
            With sGraph(lParamIndex)
                If bCombineRecordings OrElse lXAxisIndex <> lParamIndex Then
                    If .bVisible Then
                        If .bSeriesInverted Then
                            sImageRef = "Inverted"
                        ElseIf .bIsVirtualSeries Then
                            If .bVirtualSeriesError Then
                                sImageRef = "VirtualError"
                            Else
                                sImageRef = "Virtual"
                            End If
                        Else
                            sImageRef = "ArrowDown"
                        End If
                    Else
                        If .bIsVirtualSeries Then
                            sImageRef = "VirtualHide"
                        Else
                            sImageRef = "Hide"
                        End If
                    End If
                Else
                    sImageRef = "XY"
                End If
            End With
        End If
        flxParams.SetCellImage(lIndex, "Option", imgList.Images(sImageRef))
    End Sub

    ''' <summary>
    ''' Asks for a .crv file name, starting from the folder and name remembered in sFileDlg(5). Only
    ''' when the user confirms are the remembered path and name updated and the curves written.
    ''' </summary>
    Private Sub mnuSaveCurveFile_Click(sender As Object, e As EventArgs) Handles mnuSaveCurveFile.Click
        Dim SaveFileDialog1 As SaveFileDialog = New SaveFileDialog()
        'Set the secondary DummyForm to the called dialog class LoadiniDialog
        Dim TempForm As DummyForm = New DummyForm()
        Dim res As DialogResult
        With SaveFileDialog1
            .FileName = sFileDlg(5).sFileName
            .InitialDirectory = sFileDlg(5).sPath
            .Filter = sLanguage(8) & " (*.crv)|*.crv"
            .FilterIndex = 1
            .CheckFileExists = False
            .CheckPathExists = True
            .DefaultExt = "crv"
            .Title = sLanguage(12)
            ' The dummy form is prepared by CMDialog.LoadiniDialog and used as the dialog's owner;
            ' SaveiniDialog is called after the dialog closes, whether or not it was confirmed.
            res = .ShowDialog(CMDialog.LoadiniDialog(TempForm, .Title))
        End With
        CMDialog.SaveiniDialog(TempForm)
        If res = DialogResult.OK Then
            sFileDlg(5).sPath = GetPath(SaveFileDialog1.FileName)
            sFileDlg(5).sFileName = GetFilename(SaveFileDialog1.FileName)
            SaveCurveParams(SaveFileDialog1.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Writes one ini-style section per parameter of the current recording, named Curve0, Curve1
    ''' and so on by position within that recording rather than by global parameter index.
    ''' </summary>
    Private Sub SaveCurveParams(ByVal sFileName As String)
        Dim lStartIndex As Integer
        Dim lEndIndex As Integer
        Dim sSection As String = ""

        Try
            ' In combined mode the parameters of record lCombineRecIndex are written from its
            ' lParamsStart onward; otherwise indices start at 0 and the count comes from record
            ' lRecordIndex.
            If bCombineRecordings Then
                lStartIndex = sRecordInfo(lCombineRecIndex).lParamsStart
                lEndIndex = sRecordInfo(lCombineRecIndex).lParamsStart + sRecordInfo(lCombineRecIndex).lParamsCount - 1
            Else
                lStartIndex = 0
                lEndIndex = sRecordInfo(lRecordIndex).lParamsCount - 1
            End If
            For lParams As Integer = lStartIndex To lEndIndex
                With sGraph(lParams)
                    sSection = "Curve" & Trim(lParams - lStartIndex)
                    SaveIniStringFile(sSection, "Number", Trim(.lNumber), sFileName)
                    SaveIniStringFile(sSection, "GraphMin", Trim(.fGraphMin), sFileName)
                    SaveIniStringFile(sSection, "GraphMax", Trim(.fGraphMax), sFileName)
                    ' CShort of a Boolean gives -1 for True and 0 for False, so a hidden curve is
                    ' stored as -1.
                    SaveIniStringFile(sSection, "CurveBlank", Trim(CShort(Not .bVisible)), sFileName)

                    SaveIniStringFile(sSection, "Highlight", Trim(CShort(.bSeriesHighLight)), sFileName)
                    SaveIniStringFile(sSection, "Inverted", Trim(CShort(.bSeriesInverted)), sFileName)
                    ' Virtual series also store their formula, name, unit, format and parameter
                    ' range, which plain series do not write.
                    If .bIsVirtualSeries Then
                        SaveIniStringFile(sSection, "Formula", .sVirtualSeriesFormula, sFileName)
                        SaveIniStringFile(sSection, "Name", .sName, sFileName)
                        SaveIniStringFile(sSection, "Unit", .sUnit, sFileName)
                        SaveIniStringFile(sSection, "Format", .sFormat, sFileName)
                        SaveIniStringFile(sSection, "ParMin", .fParMin.ToString, sFileName)
                        SaveIniStringFile(sSection, "ParMax", .fParMax.ToString, sFileName)
                    End If
                    SaveIniStringFile(sSection, "ColorDark", .lColorDark.ToString, sFileName)
                    SaveIniStringFile(sSection, "ColorBright", .lColorBright.ToString, sFileName)

                End With
            Next lParams
        Catch ex As Exception
            ' Any failure shows the full exception text, and the sections after the failing one
            ' are not written.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub LoadViews()
        Dim lIndex As Integer = 0
        Dim tR As SQLiteDataReader
        ' Clears the view state and shrinks the grid to its fixed rows before reading, so an
        ' absent table leaves an empty list with no current view.
        ReDim sViewInfo(0)
        lViewCount = 0
        lCurrentView = -1
        flxViews.Rows.Count = lViewCount + lRowOffset
        If CheckTableExists(sDB, DatabaseTable.ViewInfo) Then
            Using comm As SQLiteCommand = sDB.CreateCommand
                comm.CommandText = String.Format("SELECT COUNT(*) FROM {0};", DatabaseTable.ViewInfo)
                lViewCount = CType(comm.ExecuteScalar, Integer)
                ' With zero views this gives an empty array; when views exist it sizes the array
                ' to the row count read just before.
                ReDim sViewInfo(lViewCount - 1)
                If lViewCount > 0 Then

                    flxViews.BeginUpdate()
                    Dim lSortColumn As Integer
                    Dim sortFlag As SortFlags

                    ' The user's sort column and direction are kept so they can be restored after
                    ' the rows are refilled.
                    If flxViews.SortColumn IsNot Nothing Then
                        lSortColumn = flxViews.SortColumn.Index
                        sortFlag = flxViews.SortColumn.Sort
                    Else
                        lSortColumn = -1
                    End If
                    flxViews.Rows.Count = lViewCount + lRowOffset
                    comm.CommandText = String.Format("SELECT * FROM {0}", DatabaseTable.ViewInfo)
                    tR = comm.ExecuteReader
                    ' Rows are stored in reader order, so lIndex is both the array index and the
                    ' grid row minus lRowOffset.
                    Do While tR.Read
                        With sViewInfo(lIndex)
                            .lID = GetReaderInteger(tR, "ID")
                            .lRecordID = GetReaderInteger(tR, "RecordID")
                            .fDisplayStart = GetReaderDouble(tR, "DisplayStart")
                            .fTimeBase = GetReaderDouble(tR, "TimeBase")
                            .sComment = GetReaderString(tR, "Comment")
                            .lXAxis = GetReaderInteger(tR, "XAxis")
                            ' UserData and the Index column keep the sViewInfo index, so rows
                            ' still map back to the array after sorting.
                            flxViews.Rows(lIndex + lRowOffset).UserData = lIndex
                            flxViews.Item(lIndex + lRowOffset, "Index") = lIndex
                            flxViews.Item(lIndex + lRowOffset, "Id") = .lID
                            flxViews.Item(lIndex + lRowOffset, "Comment") = .sComment

                            flxViews.Rows(lIndex + lRowOffset).StyleNew.WordWrap = True
                            flxViews.Rows(lIndex + lRowOffset).StyleNew.Trimming = StringTrimming.EllipsisCharacter
                            flxViews.Rows(lIndex + lRowOffset).StyleNew.Font = New Font(flxViews.Font, FontStyle.Regular)

                            flxViews.SetCellImage(lIndex + lRowOffset, _
                                flxViews.Cols("Option").Index, imgList.Images("ArrowDown"))
                        End With
                        lIndex += 1
                    Loop
                    tR.Close()
                    ShowViewStartAndTimeBase()
                    ' The earlier sort is restored when there was one; otherwise views are sorted
                    ' by ascending Id.
                    If lSortColumn >= 0 Then
                        flxViews.Sort(sortFlag, lSortColumn)
                        flxViews.Refresh()
                    Else
                        flxViews.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, flxViews.Cols("Id").Index)
                    End If
                    flxViews.EndUpdate()
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Saves the current display as view lViewIndex; a negative index first creates a new view. The
    ''' view's settings row is then updated, and its parameter rows are deleted and inserted again.
    ''' </summary>
    Private Sub SaveView(ByVal lViewIndex As Integer)
        Dim lSortColumn As Integer
        Dim sortFlag As SortFlags
        Dim lRecIndexStart As Integer
        Dim lRecIndexEnd As Integer
        Dim lRecIndex As Integer
        Dim lParamIndex As Integer
        Dim Data As Dictionary(Of String, Object)
        CreateTableDataBaseViewInfo(sDB)
        CreateTableDataBaseViewData(sDB)

        Using comm As SQLiteCommand = sDB.CreateCommand
            ' A new view gets a default database row, and its ID is read back as the table's
            ' largest ID. The array, lViewCount and the grid each grow by one, and the grid sort
            ' is reapplied.
            If lViewIndex < 0 Then
                'View neue View
                ReDim Preserve sViewInfo(lViewCount)
                lViewIndex = lViewCount
                lViewCount += 1
                comm.CommandText = String.Format("INSERT INTO {0} DEFAULT VALUES", DatabaseTable.ViewInfo)
                comm.ExecuteNonQuery()
                comm.CommandText = String.Format("SELECT MAX(ID) FROM {0}", DatabaseTable.ViewInfo)
                sViewInfo(lViewIndex).lID = CType(comm.ExecuteScalar, Integer)
                flxViews.BeginUpdate()

                If flxViews.SortColumn IsNot Nothing Then
                    lSortColumn = flxViews.SortColumn.Index
                    sortFlag = flxViews.SortColumn.Sort
                Else
                    lSortColumn = -1
                End If
                flxViews.Rows.Count = lViewCount + lRowOffset
                flxViews.Rows(lViewIndex + lRowOffset).UserData = lViewIndex
                flxViews.Item(lViewIndex + lRowOffset, "Index") = lViewIndex
                flxViews.Item(lViewIndex + lRowOffset, "Id") = sViewInfo(lViewIndex).lID

                flxViews.Rows(lViewIndex + lRowOffset).StyleNew.WordWrap = True
                flxViews.Rows(lViewIndex + lRowOffset).StyleNew.Trimming = StringTrimming.EllipsisCharacter
                flxViews.Rows(lViewIndex + lRowOffset).StyleNew.Font = New Font(flxViews.Font, FontStyle.Regular)
                flxViews.SetCellImage(lViewIndex + lRowOffset, flxViews.Cols("Option").Index, imgList.Images("ArrowDown"))

                If lSortColumn >= 0 Then
                    flxViews.Sort(sortFlag, lSortColumn)
                Else
                    flxViews.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, flxViews.Cols("Id").Index)
                End If
                flxViews.EndUpdate()

            End If

            With sViewInfo(lViewIndex)
                ' Real date mode stores the start relative to the record's real start, in
                ' fTimeBaseMin units: fDisplayStart 100.5, fRealDateStart 100 and fTimeBaseMin 0.5
                ' give 1.0. The time base is divided the same way.
                If bRealDateOrTimeBase Then
                    .fDisplayStart = (fDisplayStart - sRecordInfo(lRecordIndex).fRealDateStart) / fTimeBaseMin
                    .fTimeBase = fTimeBase / fTimeBaseMin
                Else
                    .fDisplayStart = fDisplayStart
                    .fTimeBase = fTimeBase
                End If
                If bCombineRecordings Then
                    ' Record ID -1 marks a view saved while recordings were combined.
                    .lRecordID = -1
                Else
                    .lRecordID = sRecordInfo(lRecordIndex).lID
                End If
                .lXAxis = lXAxisIndex

                Data = New Dictionary(Of String, Object)
                Data.Add("@RecordID", sViewInfo(lViewIndex).lRecordID)
                ' Start and time base are stored as text with three decimals in invariant culture,
                ' so the decimal separator is always a point whatever the system locale.
                Data.Add("@DisplayStart", Val(sViewInfo(lViewIndex).fDisplayStart).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture.NumberFormat))
                Data.Add("@TimeBase", Val(sViewInfo(lViewIndex).fTimeBase).ToString("0.000", System.Globalization.CultureInfo.InvariantCulture.NumberFormat))
                Data.Add("@XAxis", sViewInfo(lViewIndex).lXAxis)
                UpdateRow(DatabaseTable.ViewInfo, Data, sViewInfo(lViewIndex).lID, sDB)

                ' Removing the old parameter rows first means saving replaces the view's settings
                ' instead of adding duplicates.
                comm.CommandText = String.Format("DELETE FROM {0} WHERE ViewID = {1}",
                    DatabaseTable.ViewData,
                    sViewInfo(lViewIndex).lID.ToString)
                comm.ExecuteNonQuery()
                'Insert ViewData
                If bCombineRecordings Then
                    ' Combined mode walks records 1 to lRecordCount and skips those not used for
                    ' grouping; otherwise only the current record is saved.
                    lRecIndexStart = 1
                    lRecIndexEnd = lRecordCount
                Else
                    lRecIndexStart = lRecordIndex
                    lRecIndexEnd = lRecordIndex
                End If
                For lRecIndex = lRecIndexStart To lRecIndexEnd
                    If bCombineRecordings AndAlso sRecordInfo(lRecIndex).bUseForGrouping = False Then Continue For
                    For lParamIndex = sRecordInfo(lRecIndex).lParamsStart _
                        To sRecordInfo(lRecIndex).lParamsStart + sRecordInfo(lRecIndex).lParamsCount - 1
                        Data = New Dictionary(Of String, Object)
                        Data.Add("@ViewID", sViewInfo(lViewIndex).lID)
                        Data.Add("@RecordID", sRecordInfo(lRecIndex).lID)
                        Data.Add("@ParamID", sGraph(lParamIndex).lID)

                        Data.Add("@GraphMin", sGraph(lParamIndex).fGraphMin)
                        Data.Add("@GraphMax", sGraph(lParamIndex).fGraphMax)
                        Data.Add("@Visible", sGraph(lParamIndex).bVisible)
                        Data.Add("@Inverted", sGraph(lParamIndex).bSeriesInverted)
                        Data.Add("@Highlight", sGraph(lParamIndex).bSeriesHighLight)

                        Data.Add("@ColorBlack", sGraph(lParamIndex).lColorDark)
                        Data.Add("@ColorBright", sGraph(lParamIndex).lColorBright)
                        ' The per-record time shift is kept only in combined mode;
                        ' single-recording views store 0.
                        Data.Add("@TimeOffset", IIf(bCombineRecordings, sRecordInfo(lRecIndex).fTimeBaseShiftOffset, 0.0))

                        InsertInTable(DatabaseTable.ViewData, Data, sDB)

                    Next lParamIndex
                Next lRecIndex
                ' The saved view becomes the current one before its start and time base are shown
                ' again.
                lCurrentView = lViewIndex
                ShowViewStartAndTimeBase()
            End With
        End Using
    End Sub
End Class
