' Downloads record data from the logger over Kommunikation and saves it either as a text record
' file or as a SQLite .recdb database, together with little-endian byte decoders and the tab and
' grid handlers of the same form. GetDataLoggerSampleDataExecute builds the target file name,
' estimates the byte count for the progress bar, stores the request type in lGlobalHandOver and
' opens the waiting window. GetDataLoggerSampleData and GetDataLoggerSampleShapshotData then loop:
' request a block, read its length word and payload, and append it to sAllRecords, which
' WriteDataLoggerToFile drains on the next pass and flushes finally at the end. Both download
' methods share form-level state (sDataLoggerFile, bSaveInDBFile, sDB, fRecTime, iTableNumber and
' others) and reset it at the start of each run. The tab handlers move one shared set of controls
' onto whichever page is selected instead of keeping a copy per page.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports HwParameters
Imports AS_module
Imports System.Globalization
Imports System.Data.SQLite

Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm

    ''' <summary>
    ''' Returns True only when the logger sends the end word 2 followed by two more bytes; a timeout
    ''' or an exception leaves it False. Received text is written in stages, each pass handing the
    ''' previous accumulation to WriteDataLoggerToFile and keeping what it returns.
    ''' </summary>
    Public Function GetDataLoggerSampleData() As Boolean

        Dim bytCommand As Integer
        Dim iCommand As frmDataLogger.eTypeCommand
        Dim bReturnValue As Boolean
        Dim lNumOfMessages As Integer = 0
        Dim sAllRecords As String = String.Empty
        Dim MyStopWatch As New Stopwatch
        Dim wSize As Integer = 0
        Dim bError As Boolean = False
        Dim iTotalReceiveSize As Long = 0
        ' Column 0 of the selected record row holds the record id, and oDataRecords is keyed as
        ' "id" followed by that number.
        Dim iCurRecordId As Integer = FlxRecordInfo(FlxRecordInfo.Row, 0)
        Dim DBAttachedValues As New Dictionary(Of String, Object)
        Dim DBAttachedValuesForWhere As New Dictionary(Of String, Object)
        Dim sqlTransaction As SQLiteTransaction = Nothing
        Dim dRecord = oDataRecords("id" & iCurRecordId)

        bReturnValue = False
        iTableNumber = 0

        ' Maps the record's sample interval to fTimeOut. For example, a 10 s interval gives 100
        ' and 60 s gives 600; from 1800 s upward the value grows more slowly than the interval
        ' (1800 s gives 10000). Millisecond intervals other than 100, 250 and 500 leave fTimeOut
        ' unchanged.
        If oDataRecords("id" & iCurRecordId).iTimeUnit = DatalogerSettings.eTimeUnit.ms Then
            Select Case oDataRecords("id" & iCurRecordId).iTimeSpan
                Case 100
                    fTimeOut = 1
                Case 250
                    fTimeOut = 2
                Case 500
                    fTimeOut = 5
            End Select
        Else
            Select Case oDataRecords("id" & iCurRecordId).iTimeSpan
                Case 1
                    fTimeOut = 10
                Case 2
                    fTimeOut = 20
                Case 5
                    fTimeOut = 50
                Case 10
                    fTimeOut = 100
                Case 30
                    fTimeOut = 300
                Case 60
                    fTimeOut = 600
                Case 120
                    fTimeOut = 1200
                Case 300
                    fTimeOut = 3000
                Case 600
                    fTimeOut = 6000
                Case 1800
                    fTimeOut = 10000
                Case 3600
                    fTimeOut = 20000
                Case 7200
                    fTimeOut = 40000
                Case 14400
                    fTimeOut = 100000
                Case Else
                    fTimeOut = 20000
            End Select
        End If

        Dim sResultInfo As String = ""

        ' Form-level conversion state is reset here, before any block is written for this
        ' download.
        NewTime = DateTime.MinValue
        OldTime = DateTime.MinValue
        StartTime = DateTime.MinValue
        fRecTime = 0
        bNewRec = True
        iEventNumInFile = 0
        bInitSaveFile = False

        If Not bSaveInDBFile Then

            ' Text mode: the extension is forced to the default one, and the StreamWriter is
            ' opened with append False, so any existing file is overwritten in the system ANSI
            ' encoding.
            sDataLoggerFile = IO.Path.ChangeExtension(sDataLoggerFile, sFileExtensionByDefault)
            DataLoggerWriter = New System.IO.StreamWriter(sDataLoggerFile, False, System.Text.Encoding.Default)
        Else
            Dim iMaxIdLbls As Integer = 0
            sDataLoggerFile = IO.Path.ChangeExtension(sDataLoggerFile, ".recdb")
            ' Database mode starts from an empty file: an old .recdb is deleted before
            ' CreateRecDBTableRecordParams builds the tables into sDB.
            If File.Exists(sDataLoggerFile) Then File.Delete(sDataLoggerFile)
            CreateRecDBTableRecordParams(sDataLoggerFile, iMaxIdLbls, sDB, False)

            Using oCommand As SQLiteCommand = sDB.CreateCommand()

                ' Speed settings for a bulk insert: exclusive locking, no fsync, an in-memory
                ' journal, and a negative cache_size, which SQLite reads as KiB (about 125 MB).
                ' They are set before BeginTransaction, because SQLite does not allow the journal
                ' mode to change inside an open transaction.
                oCommand.CommandText = "pragma locking_mode = EXCLUSIVE;"
                oCommand.ExecuteNonQuery()
                oCommand.CommandText = "PRAGMA synchronous = OFF;"
                oCommand.ExecuteNonQuery()
                oCommand.CommandText = "PRAGMA journal_mode = MEMORY;"
                oCommand.ExecuteNonQuery()
                oCommand.CommandText = "PRAGMA cache_size = -128000;"
                oCommand.ExecuteNonQuery()
            End Using

            ' A single transaction covers the whole download; the Finally block commits it.
            sqlTransaction = sDB.BeginTransaction()
        End If

        ' Comment changes are collected only for logger versions above 1. When CollCommentChanges
        ' is Nothing, the comment post-processing after closing is skipped.
        If oMainInfoOfDatalogers.DatalogerVersion > 1 Then CollCommentChanges = New Dictionary(Of Integer, Dictionary(Of String, Integer))
        If IsRequireNewDatalogger(iCurRecordId) Then
            ' The extra writer is a .txt file with the same base name in the same folder as the
            ' record file.
            DataLoggerWriterExtra = New MyStreamWriter(System.IO.Path.GetDirectoryName(sDataLoggerFile) & "\" & System.IO.Path.GetFileNameWithoutExtension(sDataLoggerFile) & ".txt", False, System.Text.Encoding.Default)
        End If

        StatusLblInfo.Text = ""
        MyStopWatch.Start()

        Try

            bOnline = False

            ' lGlobalHandOver carries the request type chosen in GetDataLoggerSampleDataExecute: 0
            ' filtered, 1 unfiltered, 2 a single range. Any other value leaves iCommand at its
            ' default.
            Select Case lGlobalHandOver
                Case 0
                    iCommand = eTypeCommand.eGetRecordsData
                Case 1
                    iCommand = eTypeCommand.eGetRecordsDataWitoutFilter
                Case 2
                    iCommand = eTypeCommand.eGetRecordsRangeData
            End Select

            Do

                ' The request depends on the logger version. Above 5, range requests go through
                ' GetInfoByDataRange; from 3 to 5, GetInfo receives iCommand; at 2 or lower, the
                ' literal command 1 is sent whatever lGlobalHandOver chose. The TypeOfRecord bit
                ' test selects between identical calls.
                If oMainInfoOfDatalogers.DatalogerVersion > 5 Then
                    If iCommand = eTypeCommand.eGetRecordsRangeData Then

                        GetInfoByDataRange(iCommand, iCurRecordId, 15, 15, 5, 0)
                    Else

                        If oDataLoggerInfo.oBitsInfo.ContainsKey(eBitsConfiguration.TypeOfRecord) AndAlso GetValueOfBits(oDataRecords("id" & iCurRecordId), eBitsConfiguration.TypeOfRecord) = 1 Then
                            GetInfo(iCommand, iCurRecordId, 0)
                        Else
                            GetInfo(iCommand, iCurRecordId, 0)
                        End If
                    End If
                ElseIf oMainInfoOfDatalogers.DatalogerVersion > 2 Then

                    If oDataLoggerInfo.oBitsInfo.ContainsKey(eBitsConfiguration.TypeOfRecord) AndAlso GetValueOfBits(oDataRecords("id" & iCurRecordId), eBitsConfiguration.TypeOfRecord) = 1 Then
                        GetInfo(iCommand, iCurRecordId, 0)
                    Else
                        GetInfo(iCommand, iCurRecordId, 0)
                    End If
                Else

                    If oDataLoggerInfo.oBitsInfo.ContainsKey(eBitsConfiguration.TypeOfRecord) AndAlso GetValueOfBits(oDataRecords("id" & iCurRecordId), eBitsConfiguration.TypeOfRecord) = 1 Then
                        GetInfo(1, iCurRecordId, 0)
                    Else
                        GetInfo(1, iCurRecordId, 0)
                    End If
                End If
                ' lChecksum is reset before each incoming block.
                Kommunikation.lChecksum = 0

                ' Data is drained one pass late: after the next request is sent, the text gathered
                ' so far is written with the final flag False, and any remainder
                ' WriteDataLoggerToFile returns is kept for the next pass or the final flush.
                If sAllRecords <> "" Then

                    sAllRecords = WriteDataLoggerToFile(sAllRecords, iCurRecordId, False)

                End If

                ' Each reply starts with a 16-bit word. The first wait is allowed fCmdStartTimeout
                ' times the normal timeout. A word of 2 is the end marker, which must be followed
                ' by 2 more bytes; 0 is an empty block, so the loop simply requests again; any
                ' other value is the payload length in bytes.
                If WaitForBytes(2, fCmdStartTimeout * fGlobalTimeout) Then
                    bytCommand = Kommunikation.ReadWord()
                    If bytCommand = 2 Then
                        If WaitForBytes(2, fGlobalTimeout) Then
                            StatusLblInfo.Text = ""
                            sResultInfo = sLanguage(2108) & " " & iTotalReceiveSize & " " & sLanguage(2104) & " "
                            bReturnValue = True
                            bOnline = True

                            Exit Do

                        Else
                            bError = True
                        End If
                    ElseIf bytCommand = 0 Then

                    Else

                        If WaitForBytes(bytCommand, fGlobalTimeout) Then


                            ' The payload just received is taken from sInBuffer and counted into
                            ' the byte total shown in the status label.
                            sAllRecords &= sInBuffer
                            lNumOfMessages += 1
                            iTotalReceiveSize += bytCommand

                            StatusLblInfo.Text = sLanguage(2109) & ":  " & iTotalReceiveSize & " " & sLanguage(2104) & " "

                        Else
                            bError = True
                        End If
                    End If
                Else
                    bError = True
                End If
            Loop Until bytCommand = 2 Or bError

        Catch ex As Exception

            ' An exception ends the loop with bReturnValue still False, but the Finally block
            ' still flushes and commits whatever arrived.
            MsgBox(ex.Message)

        Finally
            sInBuffer = ""
            MyStopWatch.Stop()
            ' Throughput is bytes / 1024 × (1000 / elapsed ms). For example, 51200 bytes in 2000
            ' ms gives 50 × 0.5 = 25 kB/s.
            StatusLblInfo.Text = StatusLblInfo.Text & sResultInfo & " " &
                                sLanguage(2105) & " " & MyStopWatch.ElapsedMilliseconds & " ms " & Math.Round((iTotalReceiveSize / 1024 * (1000 / MyStopWatch.ElapsedMilliseconds)), 2) & " kB/s"

            ' Any remaining data gets the final write with the flag True. With nothing left over,
            ' only the total record time is stored: as a [TotalTime] section in text mode, or in
            ' the RecordInfo row iTableNumber in database mode. In both database branches the
            ' transaction is committed.
            If sAllRecords <> "" Then
                sAllRecords = WriteDataLoggerToFile(sAllRecords, iCurRecordId, True)
                If bSaveInDBFile Then sqlTransaction.Commit()
            Else
                If Not bSaveInDBFile Then
                    DataLoggerWriter.Write("[TotalTime]" & vbNewLine & Format(fRecTime, "0.000") & vbNewLine)
                Else
                    UpdateTable(DatabaseTable.RecordInfo, New (String, Object)() {("@TotalTime", Math.Round(fRecTime, 3).ToString(CultureInfo.InvariantCulture))}, sDB, $"update {DatabaseTable.RecordInfo} set TotalTime=@TotalTime  where id=" & iTableNumber.ToString())
                    sqlTransaction.Commit()
                End If
            End If

            ' The error message box appears after the data has been saved, so a timed-out download
            ' still keeps the part already received.
            If bError Then MainModule.NORROLIXMsgBox(sLanguage(484), vbOKOnly & vbExclamation, sMessageTitle, -1)
        End Try

        ' The extra writer is closed before the text-mode post-processing below reopens its file
        ' to add comments.
        If DataLoggerWriterExtra IsNot Nothing Then DataLoggerWriterExtra.Close()

        ' The record file must be closed before AddCommentsToRecFile works on it; database mode
        ' just closes sDB.
        If Not bSaveInDBFile Then
            DataLoggerWriter.Close()
            If CollCommentChanges IsNot Nothing Then
                AddCommentsToRecFile(sDataLoggerFile, CollCommentChanges)

            End If
            If DataLoggerWriterExtra IsNot Nothing AndAlso Not DataLoggerWriterExtra.isEmpty Then
                AddCommentsToExtraFile(System.IO.Path.GetDirectoryName(sDataLoggerFile) & "\" & System.IO.Path.GetFileNameWithoutExtension(sDataLoggerFile) & ".txt", CollCommentChanges)
                DataLoggerWriterExtra = Nothing
            End If
        Else
            sDB.Close()
        End If

        Return bReturnValue

    End Function
    ''' <summary>
    ''' Same download loop as GetDataLoggerSampleData, but for the snapshot selected in
    ''' flxSnapShotsInfo: the snapshot's grid row number is passed to the request instead of 0.
    ''' Range requests are refused, no extra .txt writer or comment collection is used, and an
    ''' existing .recdb is not deleted first.
    ''' </summary>
    Public Function GetDataLoggerSampleShapshotData() As Boolean

        Dim bytCommand As Integer
        Dim iCommand As frmDataLogger.eTypeCommand
        Dim bReturnValue As Boolean
        Dim lNumOfMessages As Integer = 0
        Dim sAllRecords As String = String.Empty
        Dim MyStopWatch As New Stopwatch
        Dim wSize As Integer = 0
        Dim bError As Boolean = False
        Dim iTotalReceiveSize As Long = 0
        Dim iCurRecordId As Integer = FlxRecordInfo(FlxRecordInfo.Row, 0)
        ' This is the selected row index of the snapshot grid, not a value read from a cell.
        Dim iSnapshotId As Integer = flxSnapShotsInfo.Row
        Dim sqlTransaction As SQLiteTransaction = Nothing

        bReturnValue = False
        iTableNumber = 0

        If oDataRecords("id" & iCurRecordId).iTimeUnit = DatalogerSettings.eTimeUnit.ms Then
            Select Case oDataRecords("id" & iCurRecordId).iTimeSpan
                Case 100
                    fTimeOut = 1
                Case 250
                    fTimeOut = 2
                Case 500
                    fTimeOut = 5
            End Select
        Else
            ' Unlike the base download, an unlisted seconds interval leaves fTimeOut unchanged
            ' here.
            Select Case oDataRecords("id" & iCurRecordId).iTimeSpan
                Case 1
                    fTimeOut = 10
                Case 2
                    fTimeOut = 20
                Case 5
                    fTimeOut = 50
                Case 10
                    fTimeOut = 100
                Case 30
                    fTimeOut = 300
                Case 60
                    fTimeOut = 600
                Case 120
                    fTimeOut = 1200
                Case 300
                    fTimeOut = 3000
                Case 600
                    fTimeOut = 6000
                Case 1800
                    fTimeOut = 10000
                Case 3600
                    fTimeOut = 20000
                Case 7200
                    fTimeOut = 40000
                Case 14400
                    fTimeOut = 100000
            End Select
        End If

        Dim sResultInfo As String = ""

        NewTime = DateTime.MinValue
        OldTime = DateTime.MinValue
        StartTime = DateTime.MinValue
        fRecTime = 0
        bNewRec = True
        iEventNumInFile = 0
        bInitSaveFile = False

        If bSaveInDBFile = False Then
            sDataLoggerFile = IO.Path.ChangeExtension(sDataLoggerFile, sFileExtensionByDefault)
            DataLoggerWriter = New System.IO.StreamWriter(sDataLoggerFile, False, System.Text.Encoding.Default)
        Else
            Dim iMaxIdLbls As Integer = 0
            sDataLoggerFile = IO.Path.ChangeExtension(sDataLoggerFile, ".recdb")
            CreateRecDBTableRecordParams(sDataLoggerFile, iMaxIdLbls, sDB, False)
            Using oCommand As SQLiteCommand = sDB.CreateCommand()
                oCommand.CommandText = "pragma locking_mode = EXCLUSIVE;"
                oCommand.ExecuteNonQuery()
                oCommand.CommandText = "PRAGMA synchronous = OFF;"
                oCommand.ExecuteNonQuery()
                oCommand.CommandText = "PRAGMA journal_mode = MEMORY;"
                oCommand.ExecuteNonQuery()
                oCommand.CommandText = "PRAGMA cache_size = -128000;"
                oCommand.ExecuteNonQuery()
            End Using

            sqlTransaction = sDB.BeginTransaction()
        End If

        StatusLblInfo.Text = ""
        MyStopWatch.Start()

        Try

            bOnline = False

            Select Case lGlobalHandOver
                Case 0
                    iCommand = eTypeCommand.eGetRecordsData
                Case 1
                    iCommand = eTypeCommand.eGetRecordsDataWitoutFilter
                Case 2
                    ' Range mode is not offered for snapshots. Jumping to EndProc leaves the Try,
                    ' which still runs the Finally block, so the total time is written or
                    ' committed before the writer or database is closed and False is returned.
                    iCommand = eTypeCommand.eGetRecordsRangeData
                    bReturnValue = False
                    GoTo EndProc
            End Select

            Do

                If oMainInfoOfDatalogers.DatalogerVersion > 5 Then
                    If iCommand = eTypeCommand.eGetRecordsRangeData Then
                        GetInfoByDataRange(iCommand, iCurRecordId, 15, 15, 5, iSnapshotId)
                    Else
                        GetInfo(iCommand, iCurRecordId, iSnapshotId)
                    End If

                ElseIf oMainInfoOfDatalogers.DatalogerVersion > 2 Then
                    GetInfo(iCommand, iCurRecordId, iSnapshotId)
                Else
                    ' Loggers at version 2 or lower get the literal command 1 with the snapshot
                    ' row.
                    GetInfo(1, iCurRecordId, iSnapshotId)
                End If
                Kommunikation.lChecksum = 0

                ' As in the base download, the previous pass's text is written only after the next
                ' request has been sent.
                If sAllRecords <> "" Then

                    sAllRecords = WriteDataLoggerToFile(sAllRecords, iCurRecordId, False)

                End If

                ' Same framing as the base download: 2 ends the transfer, 0 is an empty block and
                ' any other value is the payload length.
                If WaitForBytes(2, fCmdStartTimeout * fGlobalTimeout) Then
                    bytCommand = Kommunikation.ReadWord()
                    If bytCommand = 2 Then
                        If WaitForBytes(2, fGlobalTimeout) Then
                            sResultInfo = " " & sLanguage(2108) & " " & iTotalReceiveSize & sLanguage(2104) & " "
                            bReturnValue = True
                            bOnline = True

                            Exit Do

                        Else
                            bError = True
                        End If
                    ElseIf bytCommand = 0 Then

                    Else

                        If WaitForBytes(bytCommand, fGlobalTimeout) Then
                            sAllRecords &= sInBuffer
                            lNumOfMessages += 1
                            iTotalReceiveSize += bytCommand
                        Else
                            bError = True
                        End If
                    End If
                Else
                    bError = True
                End If
            Loop Until bytCommand = 2 Or bError


        Catch ex As Exception

            MsgBox(ex.Message)

        Finally
            sInBuffer = ""
            MyStopWatch.Stop()

            StatusLblInfo.Text = StatusLblInfo.Text & sResultInfo & " " &
                        sLanguage(2105) & " " & MyStopWatch.ElapsedMilliseconds & " ms " & Math.Round((iTotalReceiveSize / 1024 * (1000 / MyStopWatch.ElapsedMilliseconds)), 2) & " kB/s"
            ' Final flush, or the total-time entry when nothing remains, followed by the commit in
            ' database mode.
            If sAllRecords <> "" Then
                sAllRecords = WriteDataLoggerToFile(sAllRecords, iCurRecordId, True)
                If bSaveInDBFile Then sqlTransaction.Commit()
            Else
                If Not bSaveInDBFile Then
                    DataLoggerWriter.Write("[TotalTime]" & vbNewLine & Format(fRecTime, "0.000") & vbNewLine)

                Else
                    UpdateTable(DatabaseTable.RecordInfo, New (String, Object)() {("@TotalTime", Math.Round(fRecTime, 3).ToString(CultureInfo.InvariantCulture))}, sDB, $"update {DatabaseTable.RecordInfo} set TotalTime=@TotalTime  where id=" & iTableNumber.ToString())
                    sqlTransaction.Commit()
                End If
            End If

            If bError Then MainModule.NORROLIXMsgBox(sLanguage(484), vbOKOnly & vbExclamation, sMessageTitle, -1)
        End Try

' Reached normally and by the range-mode jump; closes whichever output the run opened.
EndProc:
        If bSaveInDBFile = False Then
            DataLoggerWriter.Close()

        Else
            sDB.Close()
        End If

        Return bReturnValue

    End Function

    ''' <summary>
    ''' Downloads the selected record with the defaults: filtered request (0) into a text file.
    ''' </summary>
    Private Sub cmdGetSample_Click(sender As Object, e As EventArgs) Handles cmdGetSample.Click
        Dim iCurRecordId As Integer

        iCurRecordId = FlxRecordInfo(FlxRecordInfo.Row, 0)
        GetDataLoggerSampleDataExecute(iCurRecordId)

    End Sub

    ''' <summary>
    ''' When bFormInit is set, nothing is downloaded and tmrGetEntryCount is started instead.
    ''' Otherwise the method picks the output file, estimates the expected byte count, hands the
    ''' request type to the download routine through lGlobalHandOver and runs it inside the waiting
    ''' window. cmdGetSample is re-enabled in every exit path, including Cancel.
    ''' </summary>
    Private Sub GetDataLoggerSampleDataExecute(iRecordId As Integer, Optional iCommand As Integer = 0, Optional bRecOrDB As Boolean = False)

        If Not bFormInit Then
            Try
                Dim sErrString As String = String.Empty
                cmdGetSample.Enabled = False
                SetPathAndNameForRecFile(eTypeRecords.Base)
                sDataLoggerFile = sExportPath & GetFileName(eTypeRecords.Base)
                If bRecOrDB Then
                    sDataLoggerFile = sDataLoggerFile & ".recdb"
                Else
                    sDataLoggerFile = sDataLoggerFile & sFileExtensionByDefault
                End If

                ' For an existing file: Yes keeps the name and overwrites, No switches to a
                ' numbered copy name, and Cancel leaves the method.
                If File.Exists(sDataLoggerFile) Then
                    Select Case IsRequireFileRewrite()
                        Case vbYes

                        Case vbNo
                            sDataLoggerFile = CreateCopyFileName(sDataLoggerFile, GetIndexForCopyFile(sDataLoggerFile, 1), 1)
                        Case vbCancel
                            Exit Sub
                    End Select
                End If
                ' The writability check is only done for text output; an empty result means the
                ' file can be used.
                If Not bRecOrDB Then
                    sErrString = IsFileWritable(sDataLoggerFile)
                End If

                If sErrString = String.Empty Then

                    Dim dRecord = oDataRecords("id" & iRecordId)
                    Dim lRecord As Integer
                    Const lMaxCount As Integer = 15

                    Cursor.Current = Cursors.WaitCursor

                    ' The number of samples is the record size divided by the bytes per sample.
                    ' For example, 12000 bytes at 12 bytes per sample gives 1000 samples.
                    lRecord = oDataRecords("id" & iRecordId).iRecordSize / oDataRecords("id" & iRecordId).GetCountByteInSample()

                    ' Expected payload is samples × (bytes per sample − 2) × occupancy percent /
                    ' 100, plus a small margin that depends on the protocol version. With 1000
                    ' samples of 12 bytes at 50 % and protocol above 4, this is 1000 × 10 ×
                    ' 50.0001 / 100 ≈ 5000 bytes.
                    sWaiting.lBytesForProgressBar = (lRecord * (oDataRecords("id" & iRecordId).GetCountByteInSample() - 2) * (oDataRecords("id" & iRecordId).fOccupancy + If(oDataLoggerInfo.iVersOfProtocol > 4, 0.0001, 0.1))) / 100

                    If iCommand = 2 Then 'Get RecData for one Range
                        Dim lRangeSize As Integer = (lRecord * (oDataRecords("id" & iRecordId).GetCountByteInSample() - 2) * (oDataRecords("id" & iRecordId).fOccupancy + If(oDataLoggerInfo.iVersOfProtocol > 4, 0.0001, 0.1))) / 100

                        ' A single range holds at most lMaxCount samples, so the estimate is
                        ' capped. With 12-byte samples that is 15 × 10 = 150 bytes.
                        If lRangeSize > lMaxCount * (oDataRecords("id" & iRecordId).GetCountByteInSample() - 2) Then lRangeSize = lMaxCount * (oDataRecords("id" & iRecordId).GetCountByteInSample() - 2)

                        sWaiting.lBytesForProgressBar = lRangeSize
                    End If

                    sWaiting.bReceiveProgressBar = True
                    sWaiting.lProgressBytesCount = 0
                    lGlobalHandOver = iCommand
                    If bRecOrDB Then
                        bSaveInDBFile = True
                    End If
                    ' The waiting window is opened with the eGetDataLoggerSampleData routine id. A
                    ' non-zero wReturnValue afterwards leads to an information message.
                    ShowWaitingWindow(eWaitingRoutine.eGetDataLoggerSampleData, sLanguage(1683), sLanguage(1718), eWaitingType.eMsgAndProgBar, Nothing)
                    Cursor.Current = Cursors.Default
                    If sWaiting.wReturnValue <> 0 Then
                        MainModule.NORROLIXMsgBox(sLanguage(1802), vbInformation, sMessageTitle, -1)
                    End If
                Else
                    MainModule.NORROLIXMsgBox(sErrString, vbCritical, sMessageTitle, -1)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.ToString)
            Finally
                cmdGetSample.Enabled = True
            End Try
        Else
            tmrGetEntryCount.Start()
        End If



    End Sub
    ''' <summary>
    ''' Each character of the buffer holds one byte, so its code is returned. An index outside the
    ''' buffer returns -1.
    ''' </summary>
    Private Function ReadByteFromStringBuilder(sBuffer As System.Text.StringBuilder, wIndex As Integer) As Integer
        Try
            ReadByteFromStringBuilder = AscW(sBuffer(wIndex))
        Catch ex As Exception
            ReadByteFromStringBuilder = -1
        End Try
    End Function
    ''' <summary>
    ''' Decodes four characters at wIndex as a little-endian 32-bit signed value. When the top byte
    ''' is 128 or more, 128 is removed before multiplying, so the Integer arithmetic cannot
    ''' overflow, and the sign bit is then set with Or. For example, bytes 01 00 00 80 give 1 Or
    ''' &amp;H80000000 = -2147483647. An index past the end returns -1, the same value that FF FF FF
    ''' FF decodes to.
    ''' </summary>
    Private Function ReadLongFromStringBuilder(sBuffer As System.Text.StringBuilder, wIndex As Integer) As Integer
        Try
            If AscW(sBuffer(wIndex + 3)) >= 128 Then
                ReadLongFromStringBuilder = (AscW(sBuffer(wIndex + 1)) * 256 + AscW(sBuffer(wIndex)) + (AscW(sBuffer(wIndex + 3)) - 128) * 16777216 + 65536 * AscW(sBuffer(wIndex + 2))) Or &H80000000
            Else
                ReadLongFromStringBuilder = AscW(sBuffer(wIndex + 1)) * 256 + AscW(sBuffer(wIndex)) + AscW(sBuffer(wIndex + 3)) * 16777216 + 65536 * AscW(sBuffer(wIndex + 2))
            End If
        Catch ex As Exception
            ReadLongFromStringBuilder = -1
        End Try


    End Function
    ''' <summary>
    ''' Same little-endian 32-bit decoding as the indexed overload, starting at position 0.
    ''' </summary>
    Private Function ReadLongFromStringBuilder(sBuffer As System.Text.StringBuilder) As Integer
        Try
            If AscW(sBuffer(3)) >= 128 Then
                ReadLongFromStringBuilder = (AscW(sBuffer(1)) * 256 + AscW(sBuffer(0)) + (AscW(sBuffer(3)) - 128) * 16777216 + 65536 * AscW(sBuffer(2))) Or &H80000000
            Else
                ReadLongFromStringBuilder = AscW(sBuffer(1)) * 256 + AscW(sBuffer(0)) + AscW(sBuffer(3)) * 16777216 + 65536 * AscW(sBuffer(2))
            End If
        Catch ex As Exception
            ReadLongFromStringBuilder = -1
        End Try

    End Function

    ''' <summary>
    ''' Little-endian 16-bit value in the range 0 to 65535. For example, bytes 34 12 give
    ''' &amp;H1234. An index out of range returns -1.
    ''' </summary>
    Private Function ReadWordFromStringBuilder(sBuffer As System.Text.StringBuilder, wIndex As Integer) As Integer
        Try
            ReadWordFromStringBuilder = AscW(sBuffer(wIndex + 1)) * 256 + AscW(sBuffer(wIndex))
        Catch ex As Exception
            ReadWordFromStringBuilder = -1
        End Try
    End Function

    ''' <summary>
    ''' Shared by three grids: when any of them loses focus, bFlxGrdOut is cleared and the selection
    ''' highlight is turned off.
    ''' </summary>
    Private Sub Flx_Leave(sender As Object, e As EventArgs) Handles FlxParameterinfo.Leave, FlxConditions.Leave, flxEventsInRecord.Leave
        Dim flxGrid As C1FlexGrid
        flxGrid = sender
        bFlxGrdOut = False
        flxGrid.HighLight = HighLightEnum.Never
    End Sub


    ''' <summary>
    ''' Tabs can only change while bOnline is set. In edit mode, chkEdit_Click is called to leave
    ''' it, and the change is cancelled if edit mode is still on afterwards.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanging(sender As Object, e As C1.Win.C1Command.SelectedIndexChangingEventArgs) Handles tabMain.SelectedIndexChanging

        If bOnline Then
            If chkEdit.Checked Then
                Call chkEdit_Click(chkEdit, Nothing)
                e.Cancel = chkEdit.Checked
            End If
        Else
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' The shared controls are re-parented first, so the data loaded next for the new logger tab
    ''' fills controls already on the visible page. The routine ends by selecting the first record
    ''' and the first additions tab.
    ''' </summary>
    Private Sub tabMain_SelectedTabChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedTabChanged
        SetParentForControlsByMainTabsChanged(tabMain.SelectedIndex)
        GetDatalogerProperties(tabMain.SelectedIndex)
        GetCommentsForDataloger()
        TabsSnapshotInitialize()
        TabPathToFilePageInitialize(0)
        SetFirstRecord()
        tabRecAdditions.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Row 1 is the first row below the header. The download methods read the record id from column
    ''' 0 of this row.
    ''' </summary>
    Private Sub SetFirstRecord()
        FlxRecordInfo.Row = 1
    End Sub


    ''' <summary>
    ''' Builds a registry key under Datalogger. For example, "Priority3" gives
    ''' Datalogger\Priority3\Base, "Error2" also maps to Datalogger\Priority2\..., and "5" gives
    ''' Datalogger\Common5\Base. The text after the prefix is converted to Integer, so a non-numeric
    ''' suffix throws. Unknown record types fall back to Base.
    ''' </summary>
    Private Function GetCurrentRegistryPath(CurrentLogger As String, Optional TypeRecord As frmDataLogger.eTypeRecords = eTypeRecords.Base) As String

        Dim iNumer As Integer = 0
        Dim BaseRegistryPath As String = "Datalogger"

        Dim CurrentRegistryPath As String = BaseRegistryPath & "\"
        If CurrentLogger.Contains("Priority") Then
            iNumer = CurrentLogger.Substring("Priority".Length)
            CurrentRegistryPath &= "Priority" & iNumer
        ElseIf CurrentLogger.Contains("Error") Then
            iNumer = CurrentLogger.Substring("Error".Length)
            CurrentRegistryPath &= "Priority" & iNumer
        Else
            CurrentRegistryPath &= "Common" & CurrentLogger
        End If

        Select Case TypeRecord
            Case eTypeRecords.Base
                Return CurrentRegistryPath & "\" & "Base"
            Case eTypeRecords.SnapShot
                Return CurrentRegistryPath & "\" & "Snapshot"
            Case Else
                Return CurrentRegistryPath & "\" & "Base"
        End Select

    End Function

    ''' <summary>
    ''' One set of edit and info frames serves every logger tab. The inner controls are attached to
    ''' fraConfInfo first, then fraConfInfo and fraInfo are moved onto the selected page.
    ''' </summary>
    Private Sub SetParentForControlsByMainTabsChanged(TabIndex As Integer)

        fraEdit.Parent = fraConfInfo
        fraMain.Parent = fraConfInfo
        chkEdit.Parent = fraConfInfo
        fraConfInfo.Parent = tabMain.TabPages(TabIndex)
        fraInfo.Parent = tabMain.TabPages(TabIndex)

    End Sub

    ''' <summary>
    ''' The path-tab controls are moved to the current page, and the record type follows whether the
    ''' base-record tab is selected. SetPathAndNameForRecFile must run before sExportPath is shown,
    ''' because it sets sExportPath for that type.
    ''' </summary>
    Private Sub TabPathToFilePageInitialize(SelectedIndex As Integer)
        SetParentForControlsByPathTabsChanged(tabPathToFile.SelectedIndex)
        Dim typeRecords As frmDataLogger.eTypeRecords = If(tabBaseRecord.IsSelected, eTypeRecords.Base, eTypeRecords.SnapShot)
        lblFileName.Text = GetFileName(typeRecords) & sFileExtensionByDefault

        SetPathAndNameForRecFile(typeRecords)
        lblExportPath.Text = sExportPath
    End Sub

    Private Sub tabPathToFile_SelectedTabChanged(sender As Object, e As EventArgs) Handles tabPathToFile.SelectedTabChanged
        TabPathToFilePageInitialize(tabPathToFile.SelectedIndex)
    End Sub


    ''' <summary>
    ''' The same path label, file-name label and buttons are moved onto whichever path tab is
    ''' current, rather than being kept on each page.
    ''' </summary>
    Private Sub SetParentForControlsByPathTabsChanged(TabIndex As Integer)
        With tabPathToFile
            lblPathToFile.Parent = .TabPages(TabIndex)
            lblFilenamePattern.Parent = .TabPages(TabIndex)
            cmdBrowse.Parent = .TabPages(TabIndex)
            cmdFileNameEdit.Parent = .TabPages(TabIndex)
            lblExportPath.Parent = .TabPages(TabIndex)
            lblFileName.Parent = .TabPages(TabIndex)
        End With
    End Sub


End Class
