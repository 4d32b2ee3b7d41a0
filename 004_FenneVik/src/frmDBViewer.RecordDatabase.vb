Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.IO
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.SeriesXY

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region "Record database: open, load curves, read data into the charts"

    ''' <summary>sFileDlg slot of the recorder database the viewer shows (the same slot all callers use).</summary>
    Friend Enum DIALOG_INDEX As Short
        DBViewer = 31
    End Enum

    ''' <summary>
    ''' Opens a recorder database and shows record lIndex (1-based; -1 takes the record stored as
    ''' CurveIndex in the first RecordInfo row).
    ''' </summary>
    Private Sub LoadRecord(ByVal sFileName As String, ByVal lIndex As Integer)
        Dim lRec As Integer
        Dim bOverlay As Boolean

        Try
            ' No file (e.g. the viewer opened without a recording) loads nothing; a file that is no
            ' recorder database is named in a message.
            If String.IsNullOrEmpty(sFileName) OrElse Not File.Exists(sFileName) Then Exit Sub
            If Not CheckDataBaseFileStructure(sFileName, True) Then
                NORROLIXMsgBox(sFileName, MsgBoxStyle.Exclamation, sLanguage(2054), -1)
                Exit Sub
            End If

            Cursor.Current = Cursors.WaitCursor
            bCurveLoadInProgress = True

            If sDB IsNot Nothing Then
                ' The settings of the file shown so far are kept in it before another file is opened.
                If Not String.Equals(sRecorderFileName, sFileName, StringComparison.OrdinalIgnoreCase) Then UpdateDBValues(True, False)
                sDB.Close()
                sDB.Dispose()
                sDB = Nothing
            End If

            ' The unit list is set while no database is open, so its change handler draws nothing yet.
            Select Case sTimeBaseUnit
                Case "h" : cmbTimeBaseUnit.SelectedIndex = eTimeBaseIndex.hour
                Case "min" : cmbTimeBaseUnit.SelectedIndex = eTimeBaseIndex.minute
                Case Else : cmbTimeBaseUnit.SelectedIndex = eTimeBaseIndex.second
            End Select

            sDB = New SQLiteConnection(String.Format("Data Source = {0}", Replace(sFileName, "\", "/")))
            sDB.Open()
            bDataBaseIsReadOnly = (File.GetAttributes(sFileName) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly

            Try
                lRecordCount = CheckRecordInfo(sDB)
            Catch ex As SQLiteException When ex.ResultCode = SQLiteErrorCode.ReadOnly
                bDataBaseIsReadOnly = True
                Using sCmd As SQLiteCommand = sDB.CreateCommand
                    sCmd.CommandText = String.Format("select count(*) from {0}", DatabaseTable.RecordInfo)
                    lRecordCount = CInt(sCmd.ExecuteScalar())
                End Using
            End Try

            sRecorderFileName = sFileName
            sFileDlg(DIALOG_INDEX.DBViewer).sPath = GetPath(sFileName)
            sFileDlg(DIALOG_INDEX.DBViewer).sFileName = GetFilename(sFileName)

            ReDim sRecordInfo(lRecordCount)

            Using sCmd As SQLiteCommand = sDB.CreateCommand
                ' Overlay state of the whole file (row 1 of DataBaseInfo, written by UpdateDBValues and ChangeGrouping).
                If CheckTableExists(sDB, DatabaseTable.DataBaseInfo) Then
                    sCmd.CommandText = String.Format("SELECT * FROM {0} WHERE ID = 1", DatabaseTable.DataBaseInfo)
                    Dim bRowFound As Boolean
                    Using sRead As SQLiteDataReader = sCmd.ExecuteReader
                        If sRead.Read() Then
                            bRowFound = True
                            bOverlay = ReadInt(sRead, "OverlayEnabled", 0) <> 0
                        End If
                    End Using
                    If Not bRowFound AndAlso Not bDataBaseIsReadOnly Then
                        InsertInTable(DatabaseTable.DataBaseInfo, New Dictionary(Of String, Object) From {{"@OverlayEnabled", 0}, {"@DisplayStart", 0}, {"@TimeBase", 0}}, sDB)
                    End If
                End If

                sCmd.CommandText = String.Format("SELECT * FROM {0} ORDER BY ID", DatabaseTable.RecordInfo)
                Using sRead As SQLiteDataReader = sCmd.ExecuteReader
                    lRec = 0
                    While sRead.Read() AndAlso lRec < lRecordCount
                        lRec += 1
                        With sRecordInfo(lRec)
                            .lID = ReadInt(sRead, "ID", 0)
                            Try
                                .sRecordingTime = GetRecordingTimeDate(ReadStr(sRead, "RecordingTime"))
                            Catch
                                .sRecordingTime = Date.MinValue
                            End Try
                            .fTotalTime = ReadDbl(sRead, "TotalTime")
                            .fTotalTimeOriginal = .fTotalTime
                            .sComment = ReadStr(sRead, "Comment")
                            .fDisplayStart = ReadDbl(sRead, "DisplayStart")
                            .fTimeBase = ReadDbl(sRead, "TimeBase")
                            .lXAxis = ReadInt(sRead, "XAxis", 1)
                            .lCurveIndex = ReadInt(sRead, "CurveIndex", 0)
                            .sSoftwareVersionName = ReadStr(sRead, "SoftwareVersion")
                            .sSystemName = ReadStr(sRead, "System")
                            .sParFile = ReadStr(sRead, "ParFile")
                            .bUseForGrouping = ReadInt(sRead, "Overlay", 0) <> 0
                            .fTimeBaseShiftOffset = ReadDbl(sRead, "TimeOffset")
                            If Double.IsNaN(.fTimeBaseShiftOffset) Then .fTimeBaseShiftOffset = 0
                            .bStopLineTableDetermined = False
                            .sStopLineTable = Nothing
                        End With
                    End While
                End Using
                lRecordCount = lRec

                ' First and last sample of every record, and the number of its channels.
                For lRec = 1 To lRecordCount
                    With sRecordInfo(lRec)
                        sCmd.CommandText = String.Format("SELECT MIN(TimeStamp), MAX(TimeStamp), MIN(RealDate), MAX(RealDate) FROM {0}{1}", DatabaseTable.RecordData, .lID)
                        Using sRead As SQLiteDataReader = sCmd.ExecuteReader
                            sRead.Read()
                            .fTimeBaseStartOffset = If(sRead.IsDBNull(0), 0, CDbl(sRead.GetValue(0)))
                            .fTimeBaseEnd = If(sRead.IsDBNull(1), 0, CDbl(sRead.GetValue(1)))
                            .fRealDateStart = If(sRead.IsDBNull(2), 0, CDbl(sRead.GetValue(2)))
                            .fRealDateEnd = If(sRead.IsDBNull(3), 0, CDbl(sRead.GetValue(3)))
                        End Using
                        If .fTotalTimeOriginal <= 0 OrElse Double.IsNaN(.fTotalTimeOriginal) Then .fTotalTimeOriginal = .fTimeBaseEnd - .fTimeBaseStartOffset
                        .fRealDateDisplayStart = .fRealDateStart + .fDisplayStart / 86400.0
                        sCmd.CommandText = String.Format("SELECT COUNT(*) FROM {0}{1}", DatabaseTable.RecordParams, .lID)
                        .lParamsCount = CInt(sCmd.ExecuteScalar())
                    End With
                Next
            End Using

            If lRecordCount < 1 Then
                bCurveLoadInProgress = False
                Exit Sub
            End If

            ' Record to show: the one asked for, else the one stored in the first row, else the first.
            lRecordIndex = 1
            If lIndex >= 1 AndAlso lIndex <= lRecordCount Then
                lRecordIndex = lIndex
            Else
                For lRec = 1 To lRecordCount
                    If sRecordInfo(lRec).lID = sRecordInfo(1).lCurveIndex Then lRecordIndex = lRec
                Next
            End If

            bCombineRecordings = bOverlay
            If bCombineRecordings AndAlso Array.FindAll(Of RecordInfoStruct)(sRecordInfo, Function(f As RecordInfoStruct) f.bUseForGrouping).Count = 0 Then
                sRecordInfo(lRecordIndex).bUseForGrouping = True
            End If
            lCombineRecIndex = lRecordIndex

            udSelectCurve.Minimum = 1
            udSelectCurve.Maximum = lRecordCount
            udSelectCurve.Value = lRecordIndex

            flxInfo.Cols("Visible").Visible = bCombineRecordings
            ShowRecordFileInfo()
            LoadViews()
            AddToRecentFileList(sFileName, True)
            RecentFilesToButton()

            bCurveLoadInProgress = False
            LoadCurve()

        Catch ex As Exception
            bCurveLoadInProgress = False
            MessageBox.Show(ex.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the channels of the shown record (in overlay mode of every grouped record) into sGraph
    ''' and the parameter grid, sets up both charts for them and draws the stored display range.
    ''' </summary>
    Private Sub LoadCurve()
        If sDB Is Nothing OrElse lRecordCount < 1 OrElse bCurveLoadInProgress Then Exit Sub

        Dim lRec As Integer
        Dim lFrom As Integer, lTo As Integer
        Dim oGraphs As New List(Of GraphStruct)
        Dim sOldGraph() As GraphStruct = sGraph

        Try
            bCurveLoadInProgress = True
            Cursor.Current = Cursors.WaitCursor
            lnChartMain.BeginUpdate()
            lnChartRange.BeginUpdate()
            flxParams.BeginUpdate()

            ' Real date: X in seconds of the date axis (OADate days / fTimeBaseMin); time stamps: X in the chosen unit.
            If bRealDateOrTimeBase Then
                fTimeBaseFactor = 1.0#
                fTimeBaseMin = 1.0# / 86400.0#
            Else
                fTimeBaseFactor = GetTimeBaseFactor(sTimeBaseUnit)
                fTimeBaseMin = 1.0#
            End If

            If bCombineRecordings Then
                lFrom = 1 : lTo = lRecordCount
            Else
                lFrom = lRecordIndex : lTo = lRecordIndex
            End If

            Using sCmd As SQLiteCommand = sDB.CreateCommand
                For lRec = 1 To lRecordCount
                    sRecordInfo(lRec).lParamsStart = 0
                Next
                For lRec = lFrom To lTo
                    If bCombineRecordings AndAlso Not sRecordInfo(lRec).bUseForGrouping Then Continue For
                    sRecordInfo(lRec).lParamsStart = oGraphs.Count
                    sCmd.CommandText = String.Format("SELECT * FROM {0}{1} ORDER BY ID", DatabaseTable.RecordParams, sRecordInfo(lRec).lID)
                    Using sRead As SQLiteDataReader = sCmd.ExecuteReader
                        While sRead.Read()
                            Dim oGraph As New GraphStruct
                            With oGraph
                                .lID = ReadInt(sRead, "ID", 0)
                                .lRecIndex = lRec
                                .lNumber = ReadInt(sRead, "ParNumber", 0)
                                .sName = ReadStr(sRead, "ParName")
                                .sUnit = ReadStr(sRead, "Unit")
                                .sFormat = ReadStr(sRead, "Format")
                                If String.IsNullOrEmpty(.sFormat) Then .sFormat = "0.000"
                                .bHexValue = (.sFormat = "FormatHex")
                                .fParMin = ReadDbl(sRead, "ParMin")
                                .fParMax = ReadDbl(sRead, "ParMax")
                                .fGraphMin = ReadDbl(sRead, "GraphMin")
                                .fGraphMax = ReadDbl(sRead, "GraphMax")
                                ' A range never stored (both 0) starts as the parameter's limits.
                                If .fGraphMin = 0 AndAlso .fGraphMax = 0 Then .fGraphMin = .fParMin : .fGraphMax = .fParMax
                                If Double.IsNaN(.fGraphMin) Then .fGraphMin = 0
                                If Double.IsNaN(.fGraphMax) OrElse .fGraphMax <= .fGraphMin Then .fGraphMax = .fGraphMin + 1
                                .bVisible = ReadInt(sRead, "Visible", 1) <> 0
                                .bSeriesInverted = ReadInt(sRead, "Inverted", 0) <> 0
                                .bSeriesHighLight = ReadInt(sRead, "Highlight", 0) <> 0
                                .lColorDark = ReadInt(sRead, "ColorBlack", 0)
                                .lColorBright = ReadInt(sRead, "ColorBright", 0)
                                ' Channels without stored colours take the default palette by position.
                                If .lColorDark = 0 Then .lColorDark = lDefaultColorDark(oGraphs.Count Mod lDefaultColorDark.Length)
                                If .lColorBright = 0 Then .lColorBright = lDefaultColorBright(oGraphs.Count Mod lDefaultColorBright.Length)
                                .sVirtualSeriesFormula = ReadStr(sRead, "SeriesFormula")
                                .bIsVirtualSeries = Not String.IsNullOrEmpty(.sVirtualSeriesFormula)
                                .bIsBinary = Not .bIsVirtualSeries AndAlso .fParMin = 0 AndAlso .fParMax = 1
                                .fDataMin = Double.NaN : .fDataMax = Double.NaN : .fDataAvg = Double.NaN
                                .lListOfVirtualSeries = New List(Of Integer)
                            End With
                            ' With "retain curve settings" a channel keeps the look it had in the record shown before.
                            If bRetainCurveSettings AndAlso Not bCombineRecordings AndAlso sOldGraph IsNot Nothing Then
                                For Each oOld As GraphStruct In sOldGraph
                                    If oOld.lNumber = oGraph.lNumber AndAlso oOld.sName = oGraph.sName Then
                                        oGraph.bVisible = oOld.bVisible
                                        oGraph.fGraphMin = oOld.fGraphMin
                                        oGraph.fGraphMax = oOld.fGraphMax
                                        oGraph.bSeriesInverted = oOld.bSeriesInverted
                                        oGraph.bSeriesHighLight = oOld.bSeriesHighLight
                                        oGraph.lColorDark = oOld.lColorDark
                                        oGraph.lColorBright = oOld.lColorBright
                                        Exit For
                                    End If
                                Next
                            End If
                            oGraphs.Add(oGraph)
                        End While
                    End Using
                    sRecordInfo(lRec).lParamsCount = oGraphs.Count - sRecordInfo(lRec).lParamsStart
                    ' Bit descriptions of error channels come from the par file named in the record.
                    If lRec = lRecordIndex AndAlso Not String.IsNullOrEmpty(sRecordInfo(lRec).sParFile) Then ReadParFileDB(sRecordInfo(lRec).sParFile)
                Next
            End Using

            sGraph = oGraphs.ToArray()
            lParamsCount = sGraph.Length

            ' X axis: 1 (stored as lXAxisIndex + 2) is the time; any other channel gives an XY chart.
            lXAxisIndex = sRecordInfo(lRecordIndex).lXAxis - 2
            If bCombineRecordings OrElse lXAxisIndex < 0 OrElse lXAxisIndex >= lParamsCount Then lXAxisIndex = -1
            bXYChartMode = lXAxisIndex >= 0

            lBinaryCurveCount = 0
            For i As Integer = 0 To lParamsCount - 1
                If sGraph(i).bIsBinary Then lBinaryCurveCount += 1
            Next

            ' Whole curve and shown range, in the units of the chosen X axis mode.
            Dim bFirst As Boolean = True
            For lRec = lFrom To lTo
                If bCombineRecordings AndAlso Not sRecordInfo(lRec).bUseForGrouping Then Continue For
                Dim fStart As Double, fEnd As Double
                With sRecordInfo(lRec)
                    If bRealDateOrTimeBase Then
                        fStart = .fRealDateStart : fEnd = .fRealDateEnd
                    Else
                        fStart = .fTimeBaseStartOffset + If(bCombineRecordings, .fTimeBaseShiftOffset, 0)
                        fEnd = .fTimeBaseEnd + If(bCombineRecordings, .fTimeBaseShiftOffset, 0)
                    End If
                End With
                If bFirst OrElse fStart < fCurveStart Then fCurveStart = fStart
                If bFirst OrElse fEnd > fCurveEnd Then fCurveEnd = fEnd
                bFirst = False
            Next
            If fCurveEnd - fCurveStart < kMinimumRecordingTime * fTimeBaseMin Then fCurveEnd = fCurveStart + kMinimumRecordingTime * fTimeBaseMin

            With sRecordInfo(lRecordIndex)
                If bCombineRecordings Then
                    Using sCmd As SQLiteCommand = sDB.CreateCommand
                        sCmd.CommandText = String.Format("SELECT DisplayStart, TimeBase FROM {0} WHERE ID = 1", DatabaseTable.DataBaseInfo)
                        Using sRead As SQLiteDataReader = sCmd.ExecuteReader
                            If sRead.Read() Then
                                fDisplayStart = ReadDbl(sRead, "DisplayStart")
                                fTimeBase = ReadDbl(sRead, "TimeBase")
                            End If
                        End Using
                    End Using
                ElseIf bRealDateOrTimeBase Then
                    fDisplayStart = .fRealDateStart + .fDisplayStart * fTimeBaseMin
                    fTimeBase = .fTimeBase * fTimeBaseMin
                Else
                    fDisplayStart = .fDisplayStart
                    fTimeBase = .fTimeBase
                End If
                fFirstTimeStamp = .fTimeBaseStartOffset
                fFirstRealDate = .fRealDateStart
                txtComment.Text = .sComment
                lblRecordingTime.Text = sLanguage(2098) & ": " & .sRecordingTime
            End With
            ' A stored range outside the curve (or none) shows the whole curve.
            If Double.IsNaN(fTimeBase) OrElse fTimeBase <= 0 OrElse fTimeBase > fCurveEnd - fCurveStart Then fTimeBase = fCurveEnd - fCurveStart
            If Double.IsNaN(fDisplayStart) OrElse fDisplayStart < fCurveStart OrElse fDisplayStart >= fCurveEnd Then fDisplayStart = fCurveStart
            If fTimeBase < fTimeBaseMin Then fTimeBase = fTimeBaseMin

            ' Virtual channels: formulas checked after all channels are known.
            For i As Integer = 0 To lParamsCount - 1
                If sGraph(i).bIsVirtualSeries Then CheckVirtualSeries(i)
            Next

            ' Chart layout for the new channel count.
            lnChartMain.ViewXY.LineSeriesCursors(1).Visible = False
            lnChartMain.ViewXY.Bands(0).Visible = False
            InitLnChartYAxes()
            If bXYChartMode Then
                lnChartMain.ViewXY.XAxes(0).Reversed = sGraph(lXAxisIndex).bSeriesInverted
            Else
                lnChartMain.ViewXY.XAxes(0).Reversed = False
            End If
            lnChartRange.ViewXY.LineSeriesCursors(0).Visible = Not bXYChartMode
            InitLnChartYRanges()
            CheckBinaryParams()

            FillParamsGrid()
            SetCurveColors()
            InitAnnotations()
            SetCaption()
            ' The recording's fields (hidden in the designer while no file is open) show with a
            ' record: the start as a date on the real date axis, as a number on the time axis.
            For Each oControl As Control In dtabRecording.Controls : oControl.Visible = True : Next
            dtPicker.Visible = bRealDateOrTimeBase
            txtDisplayStart.Visible = Not bRealDateOrTimeBase
            lblDSUnit.Visible = Not bRealDateOrTimeBase
            SetGroupingTheme()

            bCurveLoadInProgress = False
            RebuildCharts(True)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            bCurveLoadInProgress = False
            flxParams.EndUpdate()
            lnChartMain.EndUpdate()
            lnChartRange.EndUpdate()
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' One grid row per channel in sGraph; UserData and the Index column hold the sGraph index. In
    ''' overlay mode a node row (recording number and comment) heads each recording's channels.
    ''' </summary>
    Private Sub FillParamsGrid()
        Dim lRow As Integer
        With flxParams
            .Rows.Count = lRowOffset
            For i As Integer = 0 To lParamsCount - 1
                If bCombineRecordings AndAlso i = sRecordInfo(sGraph(i).lRecIndex).lParamsStart Then
                    lRow = .Rows.Add().Index
                    .Rows(lRow).IsNode = True
                    .Rows(lRow).AllowEditing = False
                    .Item(lRow, "Name") = sGraph(i).lRecIndex & " " & sRecordInfo(sGraph(i).lRecIndex).sComment
                    ShowParamsIcon(lRow)
                End If
                lRow = .Rows.Add().Index
                .Rows(lRow).UserData = i
                .Rows(lRow).StyleNew.Font = New Font(.Font, FontStyle.Regular)
                .Item(lRow, "Visible") = sGraph(i).bVisible
                .Item(lRow, "Index") = i.ToString
                .Item(lRow, "RecIndex") = sGraph(i).lRecIndex.ToString
                .Item(lRow, "Number") = sGraph(i).lNumber
                .Item(lRow, "Name") = sGraph(i).sName
                .Item(lRow, "Unit") = sGraph(i).sUnit
                .Item(lRow, "CursorValue") = String.Empty
                .Item(lRow, "Min") = GetGraphFormat(CShort(i), sGraph(i).fGraphMin)
                If bMinOffsetOrMinMax Then
                    .Item(lRow, "Max") = GetGraphFormat(CShort(i), sGraph(i).fGraphMax - sGraph(i).fGraphMin)
                Else
                    .Item(lRow, "Max") = GetGraphFormat(CShort(i), sGraph(i).fGraphMax)
                End If
                .Item(lRow, "DataMin") = String.Empty
                .Item(lRow, "DataMax") = String.Empty
                .Item(lRow, "DataAvg") = String.Empty
                If .Styles.Contains(sGraph(i).sFormat) Then SetCellFormat(lRow, sGraph(i).sFormat)
                ShowParamsIcon(lRow)
            Next
            .Enabled = lParamsCount > 0
        End With
    End Sub

    ''' <summary>
    ''' The data query of one record between fStartTime and fEndTime (X axis units before division by
    ''' fTimeBaseMin). With bReduce lPoints is the chart width and the rows are thinned to about two
    ''' per pixel; else lPoints is an interval in ms (0: every row). The query has the form
    ''' "Select * from (SELECT ID, TimeStamp, RealDate, Parameter.. FROM RecordData.. WHERE ..)", so
    ''' callers may swap the outer "*" or "Select *". sIDRange gets " FROM RecordData.. WHERE ID
    ''' BETWEEN a AND b" and lTimeIntervall the mean seconds between the rows returned.
    ''' </summary>
    Private Function GetDataSqlString(ByVal lRecIndex As Integer, ByVal fStartTime As Double, ByVal fEndTime As Double, ByVal lPoints As Integer, ByVal bReduce As Boolean, ByRef sIDRange As String, ByRef lTimeIntervall As Integer) As String
        Dim sTable As String = DatabaseTable.RecordData.ToString & sRecordInfo(lRecIndex).lID.ToString
        Dim lStartID As Integer, lEndID As Integer
        Dim sColumns As New System.Text.StringBuilder("ID, TimeStamp, RealDate")
        Dim sGroup As String = ""
        Dim lFirst As Integer = 0, lLast As Integer = lParamsCount - 1

        GetIDRange(lRecIndex, sTable, fStartTime, fEndTime, lStartID, lEndID)
        sIDRange = String.Format(" FROM {0} WHERE ID BETWEEN {1} AND {2}", sTable, lStartID, lEndID)

        If bCombineRecordings Then
            lFirst = sRecordInfo(lRecIndex).lParamsStart
            lLast = lFirst + sRecordInfo(lRecIndex).lParamsCount - 1
        End If
        For i As Integer = lFirst To lLast
            If Not sGraph(i).bIsVirtualSeries Then sColumns.Append(", Parameter" & sGraph(i).lID.ToString)
        Next
        If CheckColumnExists(sDB, sTable, "EventInfo") Then sColumns.Append(", EventInfo")

        Dim fSpan As Double = (fEndTime - fStartTime) * fTimeBaseFactor
        If bRealDateOrTimeBase Then fSpan = (fEndTime - fStartTime) * 86400.0#
        Dim lRows As Integer = Math.Max(1, lEndID - lStartID + 1)

        If bReduce Then
            Dim lStep As Integer = CInt(Math.Floor(lRows / Math.Max(1, 2 * lPoints)))
            If lStep > 1 Then
                sColumns.Replace("ID, TimeStamp", "MIN(ID) AS ID, TimeStamp", 0, 13)
                sGroup = String.Format(" GROUP BY (ID - {0}) / {1}", lStartID, lStep)
                lRows = CInt(Math.Ceiling(lRows / lStep))
            End If
        ElseIf lPoints > 0 Then
            sColumns.Replace("ID, TimeStamp", "MIN(ID) AS ID, TimeStamp", 0, 13)
            ' No "*" here: the export swaps the outer "*" of the query for its column list.
            sGroup = String.Format(System.Globalization.CultureInfo.InvariantCulture, " GROUP BY CAST(TimeStamp / {0} AS INTEGER)", lPoints / 1000.0#)
            lRows = Math.Max(1, CInt(fSpan * 1000.0 / lPoints))
        End If
        lTimeIntervall = CInt(fSpan / lRows)

        Return String.Format("Select * from (SELECT {0}{1}{2} ORDER BY ID)", sColumns, sIDRange, sGroup)
    End Function

    ''' <summary>
    ''' First and last row ID of sTable in fStartTime..fEndTime (X axis units before division by
    ''' fTimeBaseMin), widened by one row on each side so the lines reach the chart edges.
    ''' </summary>
    Private Sub GetIDRange(ByVal lRecIndex As Integer, ByVal sTable As String, ByVal fStartTime As Double, ByVal fEndTime As Double, ByRef lStartID As Integer, ByRef lEndID As Integer)
        Dim sColumn As String
        Dim fFrom As Double, fTo As Double
        Dim oValue As Object

        If bRealDateOrTimeBase Then
            sColumn = "RealDate"
            fFrom = fStartTime : fTo = fEndTime
        Else
            sColumn = "TimeStamp"
            fFrom = fStartTime * fTimeBaseFactor : fTo = fEndTime * fTimeBaseFactor
            If bCombineRecordings Then
                fFrom -= sRecordInfo(lRecIndex).fTimeBaseShiftOffset
                fTo -= sRecordInfo(lRecIndex).fTimeBaseShiftOffset
            End If
        End If

        Using sCmd As SQLiteCommand = sDB.CreateCommand
            sCmd.Parameters.AddWithValue("@From", fFrom)
            sCmd.Parameters.AddWithValue("@To", fTo)
            sCmd.CommandText = String.Format("SELECT MAX(ID) FROM {0} WHERE {1} <= @From", sTable, sColumn)
            oValue = sCmd.ExecuteScalar()
            If oValue Is Nothing OrElse IsDBNull(oValue) Then
                sCmd.CommandText = String.Format("SELECT MIN(ID) FROM {0}", sTable)
                oValue = sCmd.ExecuteScalar()
            End If
            lStartID = If(oValue Is Nothing OrElse IsDBNull(oValue), 0, CInt(oValue))

            sCmd.CommandText = String.Format("SELECT MIN(ID) FROM {0} WHERE {1} >= @To", sTable, sColumn)
            oValue = sCmd.ExecuteScalar()
            If oValue Is Nothing OrElse IsDBNull(oValue) Then
                sCmd.CommandText = String.Format("SELECT MAX(ID) FROM {0}", sTable)
                oValue = sCmd.ExecuteScalar()
            End If
            lEndID = If(oValue Is Nothing OrElse IsDBNull(oValue), 0, CInt(oValue))
        End Using
        If lEndID < lStartID Then lEndID = lStartID
    End Sub

    ''' <summary>
    ''' Reads the rows of sCmdString (a GetDataSqlString query of record lRecIndex) into the series of
    ''' ChartName: a gap longer than fDeltaDateDiff (days) breaks the lines and is marked by the hole
    ''' series, rows of one time stamp by the stop line series, event texts by markers; virtual
    ''' channels are computed from the loaded points. The main chart loads only the channels it still
    ''' lacks that are shown (or needed by a virtual channel or the XY axis).
    ''' </summary>
    Private Sub LoadData(ByVal lRecIndex As Integer, ByVal sCmdString As String, ByRef ChartName As LightningChart, ByVal fDeltaDateDiff As Double)
        Dim bMain As Boolean = ChartName.Name = "lnChartMain"
        Dim bXY As Boolean = bMain AndAlso bXYChartMode
        Dim lFirst As Integer = 0, lLast As Integer = lParamsCount - 1
        Dim fShift As Double = 0
        Dim oLoad As New List(Of Integer)
        Dim oVirtual As New List(Of Integer)

        If sDB Is Nothing OrElse String.IsNullOrEmpty(sCmdString) OrElse lParamsCount = 0 Then Exit Sub
        If bCombineRecordings Then
            lFirst = sRecordInfo(lRecIndex).lParamsStart
            lLast = lFirst + sRecordInfo(lRecIndex).lParamsCount - 1
            fShift = sRecordInfo(lRecIndex).fTimeBaseShiftOffset
        End If

        For i As Integer = lFirst To lLast
            If bMain AndAlso sGraph(i).bDataLoaded Then Continue For
            If bMain AndAlso Not (sGraph(i).bVisible OrElse sGraph(i).bUsedByVirtualSeries OrElse (bXY AndAlso i = lXAxisIndex)) Then Continue For
            If sGraph(i).bIsVirtualSeries Then
                If sGraph(i).bVisible AndAlso Not sGraph(i).bVirtualSeriesError Then oVirtual.Add(i)
            Else
                oLoad.Add(i)
            End If
        Next
        If oLoad.Count = 0 AndAlso oVirtual.Count = 0 Then Exit Sub
        ' Virtual channels need the channels they read from.
        If oVirtual.Count > 0 AndAlso bMain Then
            For i As Integer = lFirst To lLast
                If Not sGraph(i).bIsVirtualSeries AndAlso sGraph(i).bUsedByVirtualSeries AndAlso Not oLoad.Contains(i) Then oLoad.Add(i)
            Next
        End If

        Dim oPoints(lParamsCount - 1) As List(Of SeriesPoint)
        Dim oXYPoints(lParamsCount - 1) As List(Of SeriesPoint)
        For Each i As Integer In oLoad
            oPoints(i) = New List(Of SeriesPoint)
            If bXY Then oXYPoints(i) = New List(Of SeriesPoint)
        Next
        Dim oHoles As New List(Of SeriesPoint)
        Dim oBreaks As New List(Of KeyValuePair(Of Double, Double))
        Dim oEvents As New List(Of KeyValuePair(Of Double, String))
        Dim fPrevDate As Double = Double.NaN, fPrevX As Double = Double.NaN

        ChartName.BeginUpdate()
        Using sCmd As SQLiteCommand = sDB.CreateCommand
            sCmd.CommandText = sCmdString
            Using sRead As SQLiteDataReader = sCmd.ExecuteReader
                Dim lTimeCol As Integer = sRead.GetOrdinal("TimeStamp")
                Dim lDateCol As Integer = sRead.GetOrdinal("RealDate")
                Dim lEventCol As Integer = -1
                For c As Integer = 0 To sRead.FieldCount - 1
                    If sRead.GetName(c) = "EventInfo" Then lEventCol = c
                Next
                Dim lCols(lParamsCount - 1) As Integer
                For Each i As Integer In oLoad
                    lCols(i) = sRead.GetOrdinal("Parameter" & sGraph(i).lID.ToString)
                Next
                While sRead.Read()
                    If sRead.IsDBNull(lTimeCol) OrElse sRead.IsDBNull(lDateCol) Then Continue While
                    Dim fTimeStamp As Double = CDbl(sRead.GetValue(lTimeCol))
                    Dim fRealDate As Double = CDbl(sRead.GetValue(lDateCol))
                    Dim fX As Double
                    If bRealDateOrTimeBase Then
                        fX = fRealDate / fTimeBaseMin
                    Else
                        fX = (fTimeStamp + fShift) / fTimeBaseFactor / fTimeBaseMin
                    End If
                    Dim fDate As Double = If(bRealDateOrTimeBase, fRealDate, fTimeStamp / 86400.0#)
                    ' A gap breaks every line and is bridged by the dotted hole series.
                    If Not Double.IsNaN(fPrevDate) AndAlso fDeltaDateDiff > 0 AndAlso fDate - fPrevDate > fDeltaDateDiff AndAlso Not bXY Then
                        For Each i As Integer In oLoad
                            oPoints(i).Add(New SeriesPoint(fPrevX + (fX - fPrevX) / 2, Double.NaN))
                        Next
                        oBreaks.Add(New KeyValuePair(Of Double, Double)(fPrevX, fX))
                        oHoles.Add(New SeriesPoint(fPrevX, 5))
                        oHoles.Add(New SeriesPoint(fX, 5))
                        oHoles.Add(New SeriesPoint(fX, Double.NaN))
                    End If
                    fPrevDate = fDate
                    fPrevX = fX
                    Dim fXValue As Double = Double.NaN
                    If bXY AndAlso lCols(lXAxisIndex) >= 0 AndAlso oLoad.Contains(lXAxisIndex) AndAlso Not sRead.IsDBNull(lCols(lXAxisIndex)) Then fXValue = CDbl(sRead.GetValue(lCols(lXAxisIndex)))
                    For Each i As Integer In oLoad
                        Dim fY As Double = If(sRead.IsDBNull(lCols(i)), Double.NaN, CDbl(sRead.GetValue(lCols(i))))
                        oPoints(i).Add(New SeriesPoint(fX, fY))
                        If bXY AndAlso Not Double.IsNaN(fXValue) Then oXYPoints(i).Add(New SeriesPoint(fXValue, fY))
                    Next
                    If lEventCol >= 0 AndAlso Not sRead.IsDBNull(lEventCol) Then
                        Dim sEvent As String = CStr(sRead.GetValue(lEventCol))
                        If sEvent <> "" Then oEvents.Add(New KeyValuePair(Of Double, String)(fX, sEvent))
                    End If
                End While
            End Using
        End Using

        For Each i As Integer In oLoad
            If bXY Then
                If i < ChartName.ViewXY.FreeformPointLineSeries.Count Then ChartName.ViewXY.FreeformPointLineSeries(i).Points = oXYPoints(i).ToArray()
            Else
                ChartName.ViewXY.PointLineSeries(i).Points = oPoints(i).ToArray()
            End If
            If bMain Then sGraph(i).bDataLoaded = True
        Next

        ' Virtual channels: the formula is evaluated for every loaded point.
        If oVirtual.Count > 0 AndAlso oLoad.Count > 0 Then
            Dim lRef As Integer = oLoad(0)
            lnChart = ChartName
            bGetVirtualSeriesByDataTableOrPoints = False
            For Each v As Integer In oVirtual
                Dim oVPoints(oPoints(lRef).Count - 1) As SeriesPoint
                For p As Integer = 0 To oPoints(lRef).Count - 1
                    oVPoints(p) = New SeriesPoint(oPoints(lRef)(p).X, GetVirtualSeriesValue(v, p))
                Next
                If bXY Then
                    If v < ChartName.ViewXY.FreeformPointLineSeries.Count AndAlso oXYPoints(lXAxisIndex) IsNot Nothing Then
                        Dim oXY As New List(Of SeriesPoint)
                        For p As Integer = 0 To Math.Min(oPoints(lXAxisIndex).Count, oVPoints.Length) - 1
                            If Not Double.IsNaN(oPoints(lXAxisIndex)(p).Y) Then oXY.Add(New SeriesPoint(oPoints(lXAxisIndex)(p).Y, oVPoints(p).Y))
                        Next
                        ChartName.ViewXY.FreeformPointLineSeries(v).Points = oXY.ToArray()
                    End If
                Else
                    ChartName.ViewXY.PointLineSeries(v).Points = oVPoints
                End If
                If bMain Then sGraph(v).bDataLoaded = True
            Next
        End If

        If Not bXY Then
            ' Holes and stop lines lie on the grid axis (0 to 10); the first record loaded replaces
            ' those of an earlier load, later records of an overlay add theirs.
            Dim bFirstRecord As Boolean = Not bCombineRecordings OrElse Array.FindIndex(sRecordInfo, Function(f As RecordInfoStruct) f.bUseForGrouping) = lRecIndex
            If bFirstRecord Then
                ChartName.ViewXY.PointLineSeries(lHoleSeriesIndex).Points = oHoles.ToArray()
            ElseIf oHoles.Count > 0 Then
                ChartName.ViewXY.PointLineSeries(lHoleSeriesIndex).AddPoints(oHoles.ToArray(), False)
            End If
            If bFirstRecord Then ChartName.ViewXY.PointLineSeries(lStopLineSeriesIndex).Points = New SeriesPoint() {}
            ' The gaps are also the scale breaks of the time axis (shown while bShowScaleBreaks).
            If bFirstRecord Then ChartName.ViewXY.XAxes(0).ScaleBreaks.Clear()
            For Each oGap As KeyValuePair(Of Double, Double) In oBreaks
                Dim oBreak As New ScaleBreak
                oBreak.Begin = oGap.Key
                oBreak.End = oGap.Value
                oBreak.Enabled = bShowScaleBreaks
                ChartName.ViewXY.XAxes(0).ScaleBreaks.Add(oBreak)
            Next
            If sRecordInfo(lRecIndex).sStopLineTable IsNot Nothing AndAlso sRecordInfo(lRecIndex).sStopLineTable.Rows.Count > 0 Then
                Dim oStops As New List(Of SeriesPoint)
                For Each oRow As DataRow In sRecordInfo(lRecIndex).sStopLineTable.Rows
                    If IsDBNull(oRow("TimeStamp")) OrElse IsDBNull(oRow("RealDate")) Then Continue For
                    Dim fX As Double = If(bRealDateOrTimeBase, CDbl(oRow("RealDate")) / fTimeBaseMin, (CDbl(oRow("TimeStamp")) + fShift) / fTimeBaseFactor / fTimeBaseMin)
                    oStops.Add(New SeriesPoint(fX, 0))
                    oStops.Add(New SeriesPoint(fX, 10))
                    oStops.Add(New SeriesPoint(fX, Double.NaN))
                Next
                ChartName.ViewXY.PointLineSeries(lStopLineSeriesIndex).AddPoints(oStops.ToArray(), False)
            End If
            ' Event texts are marked on the first loaded channel of the record.
            If oEvents.Count > 0 AndAlso oLoad.Count > 0 Then
                For Each oEvent As KeyValuePair(Of Double, String) In oEvents
                    Dim oSolve As LineSeriesValueSolveResult = ChartName.ViewXY.PointLineSeries(oLoad(0)).SolveYValueAtXValue(oEvent.Key)
                    AddEventMarker(ChartName, oLoad(0), oEvent.Value, oEvent.Key, (oSolve.YMax + oSolve.YMin) / 2)
                Next
            End If
        End If
        ChartName.EndUpdate()

        If bMain AndAlso bShowDataMinMax Then GetDataMinMax(lRecIndex)
    End Sub

    ''' <summary>Puts the range chart's selection (band and its two edge cursors) on fStart..fEnd (X axis values).</summary>
    Private Sub ShowRangeSelector(ByVal fStart As Double, ByVal fEnd As Double)
        Dim bOldUpdate As Boolean = bRangeSelectorUpdate
        bRangeSelectorUpdate = True
        lnChartRange.BeginUpdate()
        With lnChartRange.ViewXY
            .Bands(0).SetValues(fStart, fEnd)
            .Bands(0).Visible = True
            If .LineSeriesCursors.Count > 2 Then
                .LineSeriesCursors(1).ValueAtXAxis = fStart
                .LineSeriesCursors(2).ValueAtXAxis = fEnd
            End If
        End With
        lnChartRange.EndUpdate()
        bRangeSelectorUpdate = bOldUpdate
    End Sub

    ''' <summary>Dragging the left edge cursor of the range chart moves the start of the selection band.</summary>
    Private Sub lnChartRange_RangeCursorLeftPositionChanged(ByVal sender As Object, ByVal e As PositionChangedEventArgs)
        If bRangeSelectorUpdate OrElse sDB Is Nothing Then Exit Sub
        With lnChartRange.ViewXY.Bands(0)
            .SetValues(Math.Min(e.NewValue, .ValueEnd), .ValueEnd)
        End With
        bMoveRange = True
    End Sub

    ''' <summary>Dragging the right edge cursor of the range chart moves the end of the selection band.</summary>
    Private Sub lnchartRange_RangeCursorRightPositionChanged(ByVal sender As Object, ByVal e As PositionChangedEventArgs)
        If bRangeSelectorUpdate OrElse sDB Is Nothing Then Exit Sub
        With lnChartRange.ViewXY.Bands(0)
            .SetValues(.ValueBegin, Math.Max(e.NewValue, .ValueBegin))
        End With
        bMoveRange = True
    End Sub

    ''' <summary>
    ''' ZoomSync: a zoom of the main chart's time axis below the smallest time base or beyond the
    ''' recording is refused; the accepted range is loaded by the RangeChanged handler.
    ''' </summary>
    Private Sub lnChartMain_BeforeZooming(ByVal sender As Object, ByVal e As BeforeZoomingXYEventArgs)
        If sDB Is Nothing OrElse bXYChartMode OrElse e.XRanges Is Nothing OrElse e.XRanges.Count = 0 Then Exit Sub
        Dim fMin As Double = e.XRanges(0).NewMin * fTimeBaseMin * fTimeBaseFactor
        Dim fMax As Double = e.XRanges(0).NewMax * fTimeBaseMin * fTimeBaseFactor
        If fMax - fMin < fTimeBaseMin / 1000 Then e.Cancel = True
        If fMax < fCurveStart OrElse fMin > fCurveEnd Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' ZoomSync: a range the user set on the main chart (zoom, pan) becomes the shown range; the
    ''' data are read again for it (tmrZoom). Ranges set by the code itself are ignored.
    ''' </summary>
    Private Sub lnChartMain_XRangeChangedEventHandler(ByVal sender As Object, ByVal e As RangeChangedEventArgs)
        If sDB Is Nothing OrElse bXYChartMode OrElse bCurveLoadInProgress OrElse bXAxisChangeInProgress OrElse bRenderReport Then Exit Sub
        If Not Definitionen.bDBViewerActive Then Exit Sub
        Dim fMin As Double = e.NewMin * fTimeBaseMin
        Dim fMax As Double = e.NewMax * fTimeBaseMin
        Dim fShownMin As Double = fDisplayStart / fTimeBaseFactor
        Dim fShownMax As Double = (fDisplayStart + fTimeBase) / fTimeBaseFactor
        Dim fTol As Double = (fShownMax - fShownMin) * 0.000001
        If Math.Abs(fMin - fShownMin) <= fTol AndAlso Math.Abs(fMax - fShownMax) <= fTol Then Exit Sub
        If fMax <= fMin Then Exit Sub
        fWheelZoomMin = fMin
        fWheelZoomMax = fMax
        tmrZoom.Enabled = False
        tmrZoom.Enabled = True
    End Sub

    ''' <summary>Main chart cursors show track points only for shown channels (not binary lanes in binary mode).</summary>
    Private Function IsSeriesTrackable(ByVal series As ITrackable) As Boolean
        Dim oSeries As SeriesBaseXY = TryCast(series, SeriesBaseXY)
        If oSeries Is Nothing OrElse Not oSeries.Visible Then Return False
        Dim lIndex As Integer = oSeries.AssignYAxisIndex
        If lIndex < 0 OrElse lIndex >= lParamsCount OrElse sGraph Is Nothing Then Return False
        If Not sGraph(lIndex).bVisible Then Return False
        If bBinaryChartMode AndAlso sGraph(lIndex).bIsBinary Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Removes annotation lIndex of the main chart (index 0, the cursor box, stays) with its twin in
    ''' the range chart (index - 1) and, for a data indicator, its cursors in both charts.
    ''' </summary>
    Private Sub DeleteAnnotation(ByVal lIndex As Integer)
        If lIndex < 1 OrElse lIndex >= lnChartMain.ViewXY.Annotations.Count Then Exit Sub
        Dim sAIS As sAnnoInfoStruct = CType(lnChartMain.ViewXY.Annotations(lIndex).Tag, sAnnoInfoStruct)

        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()
        If sAIS.lReferenceSeriesNo < 0 AndAlso sAIS.lDataCursorIndex >= kMainDataCursorBegin AndAlso sAIS.lDataCursorIndex < lnChartMain.ViewXY.LineSeriesCursors.Count Then
            lnChartMain.ViewXY.LineSeriesCursors.RemoveAt(sAIS.lDataCursorIndex)
            If sAIS.lDataCursorIndex + 2 < lnChartRange.ViewXY.LineSeriesCursors.Count Then lnChartRange.ViewXY.LineSeriesCursors.RemoveAt(sAIS.lDataCursorIndex + 2)
            ' Later indicators move down one cursor.
            For i As Integer = 1 To lnChartMain.ViewXY.Annotations.Count - 1
                Dim sOther As sAnnoInfoStruct = CType(lnChartMain.ViewXY.Annotations(i).Tag, sAnnoInfoStruct)
                If i <> lIndex AndAlso sOther.lReferenceSeriesNo < 0 AndAlso sOther.lDataCursorIndex > sAIS.lDataCursorIndex Then
                    sOther.lDataCursorIndex -= 1
                    lnChartMain.ViewXY.Annotations(i).Tag = sOther
                    If i - 1 < lnChartRange.ViewXY.Annotations.Count Then lnChartRange.ViewXY.Annotations(i - 1).Tag = sOther
                End If
            Next
        End If
        lnChartMain.ViewXY.Annotations.RemoveAt(lIndex)
        If lIndex - 1 < lnChartRange.ViewXY.Annotations.Count Then lnChartRange.ViewXY.Annotations.RemoveAt(lIndex - 1)
        ' The data cursors name their annotation by index (Tag); those behind the removed one move down.
        For i As Integer = kMainDataCursorBegin To lnChartMain.ViewXY.LineSeriesCursors.Count - 1
            With lnChartMain.ViewXY.LineSeriesCursors(i)
                If .Tag IsNot Nothing AndAlso CInt(.Tag) > lIndex Then .Tag = CInt(.Tag) - 1
            End With
        Next
        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
        lAnnotationBeneathMenu = -1
        bAnnotationChanged = True
    End Sub

    ''' <summary>A duration in seconds as [d ]hh:mm:ss; without bShort with milliseconds.</summary>
    Private Function FormatDuration(ByVal fSeconds As Double, ByVal bShort As Boolean) As String
        If Double.IsNaN(fSeconds) OrElse Double.IsInfinity(fSeconds) Then fSeconds = 0
        Dim tSpan As TimeSpan = TimeSpan.FromMilliseconds(Math.Round(Math.Abs(fSeconds) * 1000))
        Dim sText As String = String.Format("{0:00}:{1:00}:{2:00}", tSpan.Hours, tSpan.Minutes, tSpan.Seconds)
        If Not bShort Then sText &= String.Format("{0}{1:000}", System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator, tSpan.Milliseconds)
        If tSpan.Days > 0 Then sText = tSpan.Days.ToString & "d " & sText
        If fSeconds < 0 Then sText = "-" & sText
        Return sText
    End Function

    ''' <summary>
    ''' FileOk of the export dialog: only the offered types are taken, and a .recdb target that
    ''' exists must be a recorder database, since the records are added to it.
    ''' </summary>
    Private Sub Filehandler(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim sFile As String = CType(sender, FileDialog).FileName
        Select Case GetFileExtension(sFile)
            Case ".csv", ".rec"
            Case ".recdb"
                If File.Exists(sFile) AndAlso Not CheckDataBaseFileStructure(sFile, True) Then e.Cancel = True
            Case Else
                e.Cancel = True
        End Select
    End Sub

    ''' <summary>True when the reader has the column (older files, or read-only ones that could not be brought up to date, lack some).</summary>
    Private Function HasColumn(ByVal sRead As SQLiteDataReader, ByVal sColumn As String) As Boolean
        For c As Integer = 0 To sRead.FieldCount - 1
            If String.Equals(sRead.GetName(c), sColumn, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    Private Function ReadInt(ByVal sRead As SQLiteDataReader, ByVal sColumn As String, ByVal lDefault As Integer) As Integer
        If Not HasColumn(sRead, sColumn) Then Return lDefault
        Return GetReaderInteger(sRead, sColumn, lDefault)
    End Function

    Private Function ReadDbl(ByVal sRead As SQLiteDataReader, ByVal sColumn As String) As Double
        If Not HasColumn(sRead, sColumn) Then Return 0
        Return GetReaderDouble(sRead, sColumn)
    End Function

    Private Function ReadStr(ByVal sRead As SQLiteDataReader, ByVal sColumn As String) As String
        If Not HasColumn(sRead, sColumn) Then Return String.Empty
        Return GetReaderString(sRead, sColumn)
    End Function

#End Region

End Class
