' Handles downloading snapshot data for the selected data-logger record, refreshing the
' per-snapshot state, loading a saved recording file, and validating edits in the snapshot and
' parameter grids. The download handlers pick a target path into sDataLoggerFile, set the record's
' iCurrentSnapshotId, and then call GetSampleSnapshotData. That method checks the path is
' writable, estimates the byte count for the progress bar and runs the waiting routine that does
' the transfer. SnapshotRecordInfoState must run first, because it sets the per-snapshot buttons
' in CollButtonsInList(1) that the download handlers read to decide which snapshots can be
' downloaded.
Imports System.Threading
Imports System.Text
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart3D
Imports System.IO
Imports System.ComponentModel
Imports C1.Win.C1Command

Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

    ''' <summary>
    ''' Set by SnapshotRecordInfoState when any snapshot reports a forced trigger, or when any entry
    ''' of colSnapshotStatus is above -1 after the refresh.
    ''' </summary>
    Private bForcedSnapshotRequest As Boolean
    ''' <summary>
    ''' Target file for the next GetSampleSnapshotData call; every download path assigns it first,
    ''' because GetSampleSnapshotData checks only this field for writability.
    ''' </summary>
    Private sDataLoggerFile As String
    ''' <summary>
    ''' Extension appended to the export file name when bSaveInDBFile is False; otherwise ".recdb"
    ''' is used.
    ''' </summary>
    Private sFileExtensionByDefault As String

#Region "Download SnapShot Configuration"

    ''' <summary>
    ''' Downloads every snapshot whose button is enabled, one at a time, into files named by the
    ''' rewrite/copy choices made before the loop, and shows a single success message at the end.
    ''' </summary>
    Private Sub cmdDownLoadAll_Click(sender As Object, e As EventArgs) Handles cmdDownLoadAll.Click
        Dim idx As Integer
        Dim bSuccessDownload As Boolean = False

        ' While the form is still initialising, the entry-count timer is started instead of
        ' downloading.
        If bFormInit Then
            tmrGetEntryCount.Start()
        Else
            Try
                SetPathAndNameForRecFile(eTypeRecords.SnapShot)
                ' The record id comes from the Record column of the selected row, not from the row
                ' number.
                Dim iRecord As Integer = FlxRecordInfo.Item(FlxRecordInfo.Row, RecPos.Record)
                Dim oRecord As RecordInfo = oDataRecords.Item($"id{iRecord}")
                Dim bRewriteFile As Boolean = False
                Dim bMsgShow As Boolean = False
                Dim bResultOfCreateNewFile As Boolean
                Dim answer As MsgBoxResult
                Dim IsSnapshotsLoggerHead As Boolean
                Dim answer2 As MsgBoxResult

                ' The result decides the naming scheme. When True, every snapshot goes to a copy
                ' name built with suffix 1; when False, each snapshot gets a copy name built with
                ' its own snapshot id.
                IsSnapshotsLoggerHead = isExistMethodNameInFileName(eTypeRecords.SnapShot, "Snapshot_id")

                If IsSnapshotsLoggerHead Then
                    If bSaveInDBFile Then
                        ' CheckNewFileName receives a lambda, so the path is built only when it is
                        ' evaluated; a True result leads to a rewrite prompt.
                        bResultOfCreateNewFile = CheckNewFileName(Function() $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}.recdb")
                    Else
                        bResultOfCreateNewFile = CheckNewFileName(Function() $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}{sFileExtensionByDefault}")
                    End If

                    If bResultOfCreateNewFile Then
                        answer = IsRequireFileRewrite()
                        ' Yes keeps bRewriteFile False, so every snapshot is written to the plain
                        ' export name.
                        If answer = MsgBoxResult.Yes Then
                            bRewriteFile = False ' Delete file and start again
                        ElseIf answer = MsgBoxResult.No Then
                            'Copy data to new file
                            If bSaveInDBFile Then
                                sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}.recdb"
                            Else
                                sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}{sFileExtensionByDefault}"
                            End If

                            ' No switches to copy names; the copy index comes from the existing
                            ' file and the record's snapshot count.
                            idx = Files.GetIndexForCopyFile(sDataLoggerFile, oDataRecords.Item($"id{iRecord}").SnapshotsCount)
                            bRewriteFile = True
                        Else
                            ' Any other answer, such as Cancel, aborts before any snapshot state
                            ' is changed.
                            Exit Sub 'Fall answer = MsgBoxResult.Cancel
                        End If
                    Else
                        bRewriteFile = False
                    End If
                Else
                    If bSaveInDBFile Then
                        sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}.recdb"
                    Else
                        sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}{sFileExtensionByDefault}"
                    End If

                    ' A positive index from GetIndexForCopyFile is the only case that triggers the
                    ' prompt; zero goes straight to the download with copy names.
                    idx = Files.GetIndexForCopyFile(sDataLoggerFile, oDataRecords.Item($"id{iRecord}").SnapshotsCount)
                    If idx > 0 Then
                        answer2 = IsRequireFileRewrite()
                        If answer2 = MsgBoxResult.Yes Then
                            ' Yes resets the copy index to 0 but still uses copy names, because
                            ' bRewriteFile is set True below.
                            idx = 0 ' Delete file and start again
                        ElseIf answer2 = MsgBoxResult.Cancel Then
                            'Do nothing - Add Snapshot data to existing hoard-file (last snapshot file was cancel)
                        Else
                            Exit Sub
                        End If
                    End If

                    ' In this branch, copy names are always used for the per-snapshot files.
                    bRewriteFile = True
                End If

                oDataRecords.Item($"id{iRecord}").iCurrentSnapshotId = 0
                For iSnapshotId As Integer = 1 To oDataRecords.Item($"id{iRecord}").SnapshotsCount
                    ' A snapshot counts as downloadable only when its button is enabled;
                    ' SnapshotRecordInfoState enables a button only when the device reports a
                    ' negative state code for that snapshot.
                    If CollButtonsInList(1).Values(iSnapshotId - 1).Enabled Then
                        oDataRecords.Item($"id{iRecord}").iCurrentSnapshotId = iSnapshotId
                        ' For example, with idx 2 and snapshot 3 in the non-head case, the name is
                        ' CreateCopyFileName(base, 2, 3); in the head case it would be
                        ' CreateCopyFileName(base, 2, 1).
                        If bRewriteFile Then
                            If Not IsSnapshotsLoggerHead Then
                                If bSaveInDBFile Then
                                    sDataLoggerFile = Files.CreateCopyFileName($"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}.recdb", idx, iSnapshotId)
                                Else
                                    sDataLoggerFile = Files.CreateCopyFileName($"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}{sFileExtensionByDefault}", idx, iSnapshotId)
                                End If
                            Else
                                If bSaveInDBFile Then
                                    sDataLoggerFile = Files.CreateCopyFileName($"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}.recdb", idx, 1)
                                Else
                                    sDataLoggerFile = Files.CreateCopyFileName($"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}{sFileExtensionByDefault}", idx, 1)
                                End If
                            End If
                        Else
                            If bSaveInDBFile Then
                                sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}.recdb"
                            Else
                                sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}{sFileExtensionByDefault}"
                            End If
                        End If

                        ' bMsgShow (False) fills the bDownloadOnlyTrueData parameter, and the
                        ' explicit False suppresses the per-snapshot success message so that only
                        ' the summary after the loop is shown.
                        GetSampleSnapshotData(iSnapshotId, bMsgShow, False)
                        bSuccessDownload = True
                    End If
                Next

                ' Shown once if at least one snapshot was attempted, whatever each waiting routine
                ' returned.
                If bSuccessDownload Then
                    NORROLIXMsgBox(sLanguage(1802), eMsgType.eOk, sMessageTitle, -1) 'Download snapshot data successfully finish
                End If

                oDataRecords.Item($"id{iRecord}").iCurrentSnapshotId = 0 ' Reset current snapshot index
            Catch ex As Exception
                MessageBox.Show(ex.ToString())
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Asks a Yes/No question and maps Yes to 1 and every other answer to 0.
    ''' </summary>
    Private Function RequestOnlyTrueDateDownload(oData As RecordInfo) As Integer
        If NORROLIXMsgBox(sLanguage(2114), eMsgType.eInfoWithYesNo, sMessageTitle, -1) = eMsgResult.eYes Then
            Return 1
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Downloads a single snapshot, the last usable one, to the plain export name or to a copy
    ''' name. The snapshot is chosen from the pattern of enabled buttons.
    ''' </summary>
    Private Sub cmdDownloadLast_Click(sender As Object, e As EventArgs) Handles cmdDownloadLast.Click
        Dim idx As Integer
        Dim iRecord As Integer = FlxRecordInfo.Item(FlxRecordInfo.Row, RecPos.Record)
        If bFormInit Then
            tmrGetEntryCount.Start()
        Else
            Try
                SetPathAndNameForRecFile(eTypeRecords.SnapShot)
                Dim oRecord As RecordInfo = oDataRecords.Item($"id{iRecord}")
                Dim bMsgShow As Boolean = False

                ' If the first snapshot is enabled, the forward scan picks the snapshot just
                ' before the first disabled one. For example, with buttons E E E D D, snapshot 3
                ' is picked. If every button is enabled, no disabled button is found and nothing
                ' is downloaded.
                If CollButtonsInList(1).Values(0).Enabled Then
                    For idx = 1 To oDataRecords.Item($"id{iRecord}").SnapshotsCount
                        If CollButtonsInList(1).Values(idx - 1).Enabled = False Then
                            If idx > 1 Then
                                oDataRecords.Item($"id{iRecord}").iCurrentSnapshotId = idx - 1

                                If bSaveInDBFile Then
                                    sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}.recdb"
                                Else
                                    sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}{sFileExtensionByDefault}"
                                End If

                                ' The prompt appears only when the plain file already exists. Yes
                                ' keeps the plain name, No switches to a copy name with suffix 1,
                                ' and Cancel aborts.
                                If File.Exists(sDataLoggerFile) Then
                                    Dim answer As MsgBoxResult

                                    answer = IsRequireFileRewrite()
                                    If answer = MsgBoxResult.No Then
                                        'Create a copy file for logger Hoard file.
                                        sDataLoggerFile = Files.CreateCopyFileName(sDataLoggerFile, Files.GetIndexForCopyFile(sDataLoggerFile, 1), 1)
                                    ElseIf answer = MsgBoxResult.Cancel Then
                                        Exit Sub
                                    End If
                                End If

                                ' bMsgShow (False) goes into bDownloadOnlyTrueData; the optional
                                ' bMsgShow keeps its default True, so a success message follows
                                ' this single download.
                                GetSampleSnapshotData(idx - 1, bMsgShow)
                            End If
                            Exit For
                        End If
                    Next
                Else
                    ' If the first snapshot is disabled, the backward scan picks the highest
                    ' enabled snapshot. For example, with D D E E D, snapshot 4 is picked.
                    For idx = oDataRecords.Item($"id{iRecord}").SnapshotsCount To 1 Step -1
                        If CollButtonsInList(1).Values(idx - 1).Enabled Then
                            If idx > 1 Then
                                oDataRecords.Item($"id{iRecord}").iCurrentSnapshotId = idx

                                If bSaveInDBFile Then
                                    sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}.recdb"
                                Else
                                    sDataLoggerFile = $"{sExportPath}{GetFileName(eTypeRecords.SnapShot)}{sFileExtensionByDefault}"
                                End If

                                If File.Exists(sDataLoggerFile) Then
                                    Dim answer As MsgBoxResult

                                    answer = IsRequireFileRewrite()
                                    If answer = MsgBoxResult.No Then
                                        'Create a copy file for logger Hoard file.
                                        sDataLoggerFile = Files.CreateCopyFileName(sDataLoggerFile, Files.GetIndexForCopyFile(sDataLoggerFile, 1), 1)
                                    ElseIf answer = MsgBoxResult.Cancel Then
                                        Exit Sub
                                    End If
                                End If

                                GetSampleSnapshotData(idx, bMsgShow)
                            End If
                            Exit For
                        End If

                    Next
                End If

                ' Clears the current-snapshot marker so that later requests do not refer to the
                ' downloaded snapshot.
                oDataRecords.Item($"id{iRecord}").iCurrentSnapshotId = 0 ' Reset current snapshot index
            Catch ex As Exception
                MessageBox.Show(ex.ToString())
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs the snapshot transfer for the snapshot id already stored in the record, writing to
    ''' sDataLoggerFile. It passes its inputs to the waiting routine through the shared sWaiting
    ''' fields and lGlobalHandOver.
    ''' </summary>
    Private Sub GetSampleSnapshotData(iSnapshotId As Integer, bDownloadOnlyTrueData As Boolean, Optional bMsgShow As Boolean = True)
        Dim iRecord As Integer = FlxRecordInfo.Item(FlxRecordInfo.Row, RecPos.Record)
        ' An empty message means the target can be written; any other text is shown as a technical
        ' error and nothing is downloaded.
        Dim sMsg As String = IsFileWritable(sDataLoggerFile)

        If sMsg = String.Empty Then
            Dim iStartEntryNo, iBytesPerSample As Integer
            Dim dSecPerSample As Double
            Dim idx As Integer

            Cursor.Current = Cursors.WaitCursor
            iStartEntryNo = 0
            iBytesPerSample = 0
            dSecPerSample = 1

            ' The rate is in samples per second. In ms, a span of 10 gives 1000/10 = 100. In s, a
            ' span of 5 gives 1/5 = 0.2. Any other unit, or a seconds span outside 1 to 59, keeps
            ' 1.
            If oDataRecords.Item($"id{iRecord}").iTimeUnit = DatalogerSettings.eTimeUnit.ms Then
                dSecPerSample = 1000 / oDataRecords.Item($"id{iRecord}").iTimeSpan
            ElseIf oDataRecords.Item($"id{iRecord}").iTimeUnit = DatalogerSettings.eTimeUnit.s Then
                If oDataRecords.Item($"id{iRecord}").iTimeSpan >= 1 And oDataRecords.Item($"id{iRecord}").iTimeSpan < 60 Then
                    dSecPerSample = 1 / oDataRecords.Item($"id{iRecord}").iTimeSpan
                End If
            End If

            iBytesPerSample = oDataRecords.Item($"id{iRecord}").GetCountByteInSample

            ' The expected size is (after + before) × bytes per sample × rate. For example, (3 +
            ' 2) × 8 × 100 = 4000 bytes for the progress bar. CInt rounds any fraction.
            idx = CInt(((oDataRecords.Item($"id{iRecord}").iTimeAfter + oDataRecords.Item($"id{iRecord}").iTimeBefore) * (iBytesPerSample * dSecPerSample)))
            sWaiting.lBytesForProgressBar = idx
            ' CInt of a VB Boolean gives -1 for True and 0 for False.
            lGlobalHandOver = CInt(bDownloadOnlyTrueData)
            sWaiting.bReceiveProgressBar = True
            sWaiting.lProgressBytesCount = 0
            ' Selects the snapshot's row in the info grid before the waiting routine starts.
            flxSnapShotsInfo.Row = iSnapshotId

            ' Blocks until the routine finishes; its result is read back from
            ' sWaiting.wReturnValue.
            ShowWaitingWindow(eWaitingRoutine.eGetDataLoggerSnapshotData, sLanguage(1683), sLanguage(1718), eWaitingType.eMsgAndProgBar, Nothing)
            Cursor.Current = Cursors.Default
            If (sWaiting.wReturnValue And bMsgShow) Then
                NORROLIXMsgBox(sLanguage(1802), eMsgType.eOk, sMessageTitle, -1) 'Download snapshot data successfully finish
            End If
        Else
            NORROLIXMsgBox(sMsg, eMsgType.eTechError Or eMsgType.eWithBreak, sMessageTitle, -1)
        End If
    End Sub


    ''' <summary>
    ''' Queries the device state of each snapshot of the record, fills the snapshot info grid, and
    ''' sets the per-snapshot buttons, the two download buttons and bForcedSnapshotRequest from it.
    ''' </summary>
    Private Sub SnapshotRecordInfoState(element As RecordInfo)
        Dim bEnableDownload As Boolean
        Dim bInProgressSnapshot As Boolean
        Dim DataloggerWithConfError As Boolean

        Try
            bEnableDownload = False
            bInProgressSnapshot = False
            DataloggerWithConfError = False
            StatusLblInfo.Text = sLanguage(2110) 'Snapshot info start update
            ' Forces the status strip to repaint, because the loop below runs on the UI thread.
            StatusStrip1.Update()
            bForcedSnapshotRequest = False

            ' Configuration errors are checked only when the current logger is flagged with an
            ' error; such an error keeps every button disabled.
            If oMainInfoOfDatalogers.IsCurrentDatalogerWithError Then
                DataloggerWithConfError = HaveRecordConfError(element)
            End If

            For idx As Integer = 1 To element.SnapshotsCount
                Dim iBitsAroundSnapShot As Integer = 0
                ' Item1 is the state code (negative means the snapshot can be downloaded) and
                ' Item2 is the text shown in the grid.
                Dim snapShotState As Tuple(Of Integer, String) = CheckStateSnapshotsRecords(element.idRecord, idx)

                If snapShotState.Item1 >= 0 Then
                    If snapShotState.Item1 = eSnapshotType.ForcedTriggerSnap Then bForcedSnapshotRequest = True
                    If snapShotState.Item1 = eSnapshotType.InProgress Then
                        bInProgressSnapshot = True

                        ' Marks an in-progress snapshot with its zero-based index on the first
                        ' refresh. If a later refresh still finds that index, the status becomes
                        ' eAbortByForcedSnapshot, and it stays that way after that.
                        If element.colSnapshotStatus(idx - 1) <> eSnapshotType.eAbortByForcedSnapshot Then
                            If element.colSnapshotStatus(idx - 1) <> idx - 1 Then
                                'Snapshot is in progress
                                element.colSnapshotStatus(idx - 1) = idx - 1
                            Else
                                'Remote abort of snapshot
                                element.colSnapshotStatus(idx - 1) = eSnapshotType.eAbortByForcedSnapshot
                            End If
                        End If
                    End If

                    ' The bounds check protects against a button list shorter than SnapshotsCount.
                    If (idx - 1) < CollButtonsInList(1).Count Then
                        CollButtonsInList(1).Values(idx - 1).Enabled = False
                    End If

                Else
                    If (idx - 1) < CollButtonsInList(1).Count AndAlso Not DataloggerWithConfError Then
                        CollButtonsInList(1).Values(idx - 1).Enabled = True
                    End If

                    If Not DataloggerWithConfError Then bEnableDownload = True
                End If

                ' The flag is never cleared inside the loop, so once one snapshot is in progress,
                ' the status of that snapshot and of every later one is left as it is.
                If Not bInProgressSnapshot Then
                    element.colSnapshotStatus(idx - 1) = eSnapshotType.eNoRequestBuff
                End If

                ' The state code is kept as user data on the buffer cell next to its display text.
                flxSnapShotsInfo.SetData(idx, SnapShotsPos.Id, idx)
                flxSnapShotsInfo.SetData(idx, SnapShotsPos.Buff, snapShotState.Item2)
                flxSnapShotsInfo.SetUserData(idx, SnapShotsPos.Buff, snapShotState.Item1)
            Next

            ' Any status still above -1, such as an in-progress marker, also counts as a forced
            ' request.
            If Not bForcedSnapshotRequest Then
                If element.colSnapshotStatus.Where(Function(x) x > -1).Count > 0 Then bForcedSnapshotRequest = True
            End If

        Catch ex As Exception
        Finally
            ' Runs even after a swallowed exception, so the download buttons reflect only the
            ' snapshots checked before the failure.
            StatusLblInfo.Text = sLanguage(2111) 'Snapshot info end update
            StatusStrip1.Update()
            cmdDownLoadAll.Enabled = bEnableDownload
            cmdDownloadLast.Enabled = bEnableDownload
        End Try
    End Sub

    ''' <summary>
    ''' Runs only when records exist and the logger speaks a protocol version above 0. In edit mode
    ''' it recalculates sizes, snapshot limits and durations for each grid row whose new record has
    ''' both parameters and conditions.
    ''' </summary>
    Private Sub RecordsCountChanged(sender As Object, e As RecordsInfo.newEventArgs)
        Dim IsLoggerChannel As Boolean = (oDataLoggerInfo.iVersOfProtocol > 0)

        If e.RecordsCount > 0 And IsLoggerChannel Then
            For idx As Integer = 1 To FlxRecordInfo.Rows.Count - 1
                ' The key here is built from the grid row number.
                Dim snr As String = $"id{idx}"

                If chkEdit.Checked And oDataRecordsNew(snr) IsNot Nothing Then
                    If oDataRecordsNew(snr).ParamsCount > 0 And oDataRecordsNew(snr).ConditionsCount > 0 Then
                        ' Called once for every qualifying row, before that row's own snapshot
                        ' check.
                        RecalcRecordSize()

                        ' A type-of-record bit value of 1 marks a snapshot record; only these have
                        ' their snapshot size range rechecked and their list refreshed.
                        If GetValueOfBits(oDataRecordsNew(snr), eBitsConfiguration.TypeOfRecord) = 1 Then 'Update Snapshots size for snapshots record type
                            If Not CheckSetSnapshotsConfig(oDataRecordsNew(snr), eSnapshotCalc.eSnapshotsSizeMinMax, True) Then StatusLblInfo.Text = sLanguage(20) & "!!!"
                            UpdateSnapShotsList(idx)
                        End If

                        ' The duration cell is refreshed in d/h/m/s form from the edited record.
                        FlxRecordInfo.SetData(idx, RecPos.Duration, ConvertDurationToDHMS(oDataRecordsNew(snr).CalcDurationbyRecord))
                    End If
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Loads records from the fixed file Datalogger1.rec1 in the export folder: the header is
    ''' parsed on the UI thread and the records on a background task.
    ''' </summary>
    Private Sub cmdReadFile_Click(sender As Object, e As EventArgs) Handles cmdReadFile.Click
        Dim sInBuffer2 As String
        Dim oHeaderInfo As Tuple(Of String, Integer())

        SetPathAndNameForRecFile(eTypeRecords.Base)
        ' Code page 28591 (ISO-8859-1) maps each byte to one character, so binary values survive
        ' the read as characters.
        sInBuffer2 = File.ReadAllText($"{sExportPath}Datalogger1.rec1", Encoding.GetEncoding(28591)) 'Read recording file
        ' ReadHeaderSavedFile removes the header from sInBuffer2 and returns an empty text on
        ' failure, which stops the load here.
        oHeaderInfo = ReadHeaderSavedFile(sInBuffer2)
        If oHeaderInfo.Item1 = String.Empty Then Exit Sub

        oTask = Task.Factory.StartNew(
            Sub()
                Dim oRead As StreamReader
                Dim RecordData As RecordInfo
                Dim sID As String

                oRead = New StreamReader($"{sExportPath}Datalogger1.rec1", Encoding.GetEncoding(28591))
                Try
                ' Applies the header values to oDataLoggerInfo before any record is parsed.
                SetDataLoggerInfoFromInfo(oDataLoggerInfo, oHeaderInfo)

                ' The shared buffer is reloaded with the header-free contents, so parsing starts
                ' at the first record.
                sInBuffer1.Clear()
                sInBuffer1.Append(sInBuffer2)

                Do While Not oRead.EndOfStream
                    RecordData = New RecordInfo
                    ' Each call takes one record from sInBuffer1.
                    SetDataToDataLoggerObject(RecordData, sInBuffer1)
                    sID = $"id{RecordData.idRecord}"
                    ' A record whose id already exists replaces the stored one, so repeated ids
                    ' keep the last occurrence.
                    If oDataRecords.ContainsKey($"id{RecordData.idRecord}") Then
                        oDataRecords($"id{RecordData.idRecord}") = RecordData
                    Else
                        oDataRecords.Add(sID, RecordData)
                    End If
                    AddRowToInGrid(RecordData)
                Loop

                Finally
                    ' Closes the reader even when parsing throws.
                    oRead.Close()
                End Try
            End Sub)
    End Sub

#End Region

    ''' <summary>
    ''' Parses the recording-file header from s, removes it from s (ByRef), and returns a hex status
    ''' text with the segment sizes. An empty text signals failure to the caller.
    ''' </summary>
    Private Function ReadHeaderSavedFile(ByRef s As String) As Tuple(Of String, Integer())
        Dim rT As Tuple(Of String, Integer())
        Dim iHeaderPos, bJunk As Integer
        Dim bCDL10IRQCycle As Boolean
        Dim iSaveDataCycle As Integer
        Dim iCountOfDevError As Integer = 0
        Dim iSegPosInFile As Integer = 0
        Dim icountSegments As Integer
        ' Stays a one-element array holding 0 when the header reports no segments.
        Dim iSegSizes(0) As Integer

        Try
            StatusLblInfo.Text = ""
            sInBuffer1.Clear()
            sInBuffer1.Append(s)

            iHeaderPos = 0
            iSegPosInFile = 0
            bJunk = 0

            ' The widths passed to ReadBuffer are 1, 2, 2 and 1, then 2 for each segment. With 3
            ' segments, for example, the header is 12 bytes. iHeaderPos must end as the header
            ' length, because that many characters are removed from s.
            bCDL10IRQCycle = ReadBuffer(iHeaderPos, 1)
            iSaveDataCycle = ReadBuffer(iHeaderPos, 2)
            iCountOfDevError = ReadBuffer(iHeaderPos, 2)
            icountSegments = ReadBuffer(iHeaderPos, 1)

            ' With a segment count of 0, no sizes are read and the header is 6 bytes.
            If icountSegments > 0 Then
                ReDim iSegSizes(icountSegments - 1)

                For idx As Integer = 0 To icountSegments - 1
                    iSegSizes(idx) = ReadBuffer(iHeaderPos, 2)
                Next
            End If

            ' Removing the header here changes the caller's string, because s is passed ByRef.
            s = s.Remove(0, iHeaderPos)

            ' For example, a cycle of 255 and 3 errors with the flag off give "00FF0003"; with the
            ' flag on, the error part takes 8 digits. Strings.Right keeps only the last digits if
            ' a value is wider.
            If bCDL10IRQCycle Then
                StatusLblInfo.Text = $"{Strings.Right($"0000{Hex(iSaveDataCycle)}", 4)}{Strings.Right($"00000000{Hex(iCountOfDevError)}", 8)}".ToUpper
            Else
                StatusLblInfo.Text = $"{Strings.Right($"0000{Hex(iSaveDataCycle)}", 4)}{Strings.Right($"0000{Hex(iCountOfDevError)}", 4)}".ToUpper
            End If

            rT = New Tuple(Of String, Integer())(StatusLblInfo.Text, iSegSizes)
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
            ' The empty text tells cmdReadFile_Click to stop.
            rT = New Tuple(Of String, Integer())(String.Empty, iSegSizes)
        End Try

        Return rT
    End Function

#Region "Grid flxSnapShotsConfig Behaviour"

    ''' <summary>
    ''' Replaces the cell editor with a NumericUpDown whose range comes from the record's current
    ''' configuration, for the snapshot count, time-after and time-before rows only.
    ''' </summary>
    Private Sub flxSnapShotsConfig_StartEdit(sender As Object, e As RowColEventArgs) Handles flxSnapShotsConfig.StartEdit
        Dim upDnMax As New NumericUpDown
        Dim iRecord As Integer = FlxRecordInfo.Item(FlxRecordInfo.Row, RecPos.Record)
        ' While editing, the limits come from the edited copy (oDataRecordsNew) rather than from
        ' the stored records.
        Dim oDataInfo As RecordsInfo = IIf(chkEdit.Checked, oDataRecordsNew, oDataRecords)

        If oDataInfo.Length > 0 AndAlso oDataInfo.Item($"id{iRecord}") IsNot Nothing Then
            If e.Row = eRowNameSnapShots.SnapShotsCount Then
                ' The snapshot count range runs from 3 up to the maximum computed for this record.
                upDnMax.Minimum = 3 'Parameters Minimum count by snapshot record type for display
                upDnMax.Maximum = CalcParamConfiguration(oDataInfo.Item($"id{iRecord}"), eSnapshotCalc.eSnapshotsCount)
                upDnMax.Value = oDataInfo.Item($"id{iRecord}").SnapshotsCount
            ElseIf e.Row = eRowNameSnapShots.TimeAfter Then
                If oDataInfo.Item($"id{iRecord}").iTimeUnit = DatalogerSettings.eTimeUnit.ms Then
                    upDnMax.Minimum = 1
                Else
                    ' For a time unit other than ms, the minimum is two spans and the value steps
                    ' by one span. For example, a span of 5 gives a minimum of 10 and steps of 5.
                    upDnMax.Minimum = 2 * oDataInfo.Item($"id{iRecord}").iTimeSpan
                    upDnMax.Increment = oDataInfo.Item($"id{iRecord}").iTimeSpan
                End If

                upDnMax.Maximum = CalcParamConfiguration(oDataInfo.Item($"id{iRecord}"), eSnapshotCalc.eSnapshotTimeAfter)

                ' The stored value is clamped into the computed range before it is shown.
                If oDataInfo.Item($"id{iRecord}").iTimeAfter < upDnMax.Minimum Then
                    upDnMax.Value = upDnMax.Minimum
                ElseIf oDataInfo.Item($"id{iRecord}").iTimeAfter > upDnMax.Maximum Then
                    upDnMax.Value = upDnMax.Maximum
                Else
                    upDnMax.Value = oDataInfo.Item($"id{iRecord}").iTimeAfter
                End If
            ElseIf e.Row = eRowNameSnapShots.TimeBefore Then
                If oDataInfo.Item($"id{iRecord}").iTimeUnit = DatalogerSettings.eTimeUnit.ms Then
                    upDnMax.Minimum = 1
                Else
                    upDnMax.Minimum = 2 * oDataInfo.Item($"id{iRecord}").iTimeSpan
                    upDnMax.Increment = oDataInfo.Item($"id{iRecord}").iTimeSpan
                End If

                upDnMax.Maximum = CalcParamConfiguration(oDataInfo.Item($"id{iRecord}"), eSnapshotCalc.eSnapshotTimeBefore)

                If oDataInfo.Item($"id{iRecord}").iTimeBefore < upDnMax.Minimum Then
                    upDnMax.Value = upDnMax.Minimum 'Time before minimum count by snapshot record type for display
                ElseIf oDataInfo.Item($"id{iRecord}").iTimeBefore > upDnMax.Maximum Then
                    upDnMax.Value = upDnMax.Maximum
                Else
                    upDnMax.Value = oDataInfo.Item($"id{iRecord}").iTimeBefore
                End If
            End If

            ' The edit is cancelled for every other row, so only these three rows can be edited.
            If New eRowNameSnapShots() {eRowNameSnapShots.SnapShotsCount, eRowNameSnapShots.TimeAfter, eRowNameSnapShots.TimeBefore}.Contains(e.Row) Then
                upDnMax.Select(0, upDnMax.Value.ToString.Length)
                flxSnapShotsConfig.Editor = upDnMax
            Else
                e.[Cancel] = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blocks adding a parameter to a snapshot record when the record has already reached its
    ''' allowed parameter count. It runs only in edit mode, with the grid focused and an access
    ''' level accepted by CheckLevel(0).
    ''' </summary>
    Private Sub FlxParameterinfo_BeforeEdit(sender As Object, e As RowColEventArgs) Handles FlxParameterinfo.BeforeEdit
        Dim grid As C1FlexGrid = DirectCast(sender, C1FlexGrid)
        Dim iCol As Integer = e.Col
        Dim iRow As Integer = e.Row
        ' The record key is built from the selected row number of the record grid.
        Dim sRecId As String = $"id{FlxRecordInfo.Row}"

        If chkEdit.Checked And oDataLoggerInfo.oBitsInfo.ContainsKey(eBitsConfiguration.TypeOfRecord) And FlxParameterinfo.Focused Then
            If iRow > 0 And Not isCurrRowOfBasicGridEmpty() And CheckLevel(0) Then
                If oDataRecordsNew IsNot Nothing Then
                    If GetValueOfBits(oDataRecordsNew(sRecId), eBitsConfiguration.TypeOfRecord) = 1 Then
                        If oDataRecordsNew(sRecId).SnapshotsCount > 0 Then
                            ' An empty parameter cell means a new parameter is being added. For
                            ' example, with 4 allowed and 4 present, 4 < 5 cancels the edit; with
                            ' 3 present, 4 < 4 is False and the edit goes ahead.
                            If String.IsNullOrEmpty(FlxParameterinfo.Item(FlxParameterinfo.Row, ParamsPos.Parameter)) And CalcParamConfiguration(oDataRecordsNew(sRecId), eSnapshotCalc.eSnapshotsParamsCount) < oDataRecordsNew(sRecId).ParamsCount + 1 Then
                                StatusLblInfo.Text = sLanguage(1910) 'Not the place for add parameter,  please first add signal of Snapshot record. !
                                e.Cancel = True
                            Else
                                StatusLblInfo.Text = ""
                                ' Queues an Escape keystroke to the active control after clearing
                                ' the status text.
                                SendKeys.Send("{ESC}")
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when no edited record lacks parameters, and no snapshot record on a protocol
    ''' above 0 lacks conditions. Cells that fail are marked with the error style.
    ''' </summary>
    Private Function CheckCellParamAndConditionCount() As Boolean
        Dim bRet As Boolean
        Dim idx As Integer

        bRet = False

        For idx = 1 To FlxRecordInfo.Rows.Count - 1
            ' All count cells are first reset to the normal style, so marks from an earlier check
            ' do not remain.
            FlxRecordInfo.SetCellStyle(idx, RecPos.ParamCount, FlxRecordInfo.Styles(System.Enum.GetName(GetType(UserStyles), UserStyles.NormalValue)))
            FlxRecordInfo.SetCellStyle(idx, RecPos.CondCount, FlxRecordInfo.Styles(System.Enum.GetName(GetType(UserStyles), UserStyles.NormalValue)))
        Next

        If chkEdit.Checked Then
            For Each element As RecordInfo In oDataRecordsNew
                If element.ParamsCount = 0 Then
                    ' The record id is used as the grid row, so the error mark lands on the row
                    ' whose number equals idRecord.
                    FlxRecordInfo.SetCellStyle(element.idRecord, RecPos.ParamCount, FlxRecordInfo.Styles(System.Enum.GetName(GetType(UserStyles), UserStyles.ErrorValue)))
                    bRet = True
                End If

                If oDataLoggerInfo.iVersOfProtocol > 0 Then
                    If GetValueOfBits(element, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots Then 'Record type BG
                        If element.ConditionsCount = 0 Then
                            FlxRecordInfo.SetCellStyle(element.idRecord, RecPos.CondCount, FlxRecordInfo.Styles(System.Enum.GetName(GetType(UserStyles), UserStyles.ErrorValue)))
                            bRet = True
                        End If
                    End If
                End If
            Next
        Else
        End If

        ' When edit mode is off, only the reset runs and the result is True.
        Return If(bRet, False, True)
    End Function

#End Region

End Class
