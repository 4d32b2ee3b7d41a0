' Implements the X-Y graph window's recorder, which writes the values of the active curves either
' into an SQLite database (file extension ".recdb") or into a text or binary recording file.
' RecorderStart only sets flags and resets the timers. The next RecorderSaveData call opens the
' target through RecorderSetStartMark and then appends one sample per call. RecorderStop finalises
' the recording through RecorderSetEndMark. All of these share the module-level file number, file
' positions, ring-buffer counters and the sGraphOptionsX settings, so they must run in this start,
' save, stop order.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports System.Data.SQLite
Imports System.Collections.Generic
Imports System.Globalization

Partial Friend Class frmGraphX
    Inherits HwParameters.BasicForm

    'Voneinander unabhängige Grafikmodule

    'Bearbeitung von Programmeingaben
    Public Sub GraphEnd()
        ' Recording is stopped before the window position is saved, so an open recording file or
        ' database is finalised while the graph settings are still valid.
        Try
            If bOnline Then
                Call ClearSet(wGraphXSetNumber, True)
                Call ClearSet(wParamXSetNumber, True)
            End If

            'Falls der Recorder noch läuft, stoppen
            If bRecorderOn Then RecorderStop()

            'Position des Fenster im Inifile ablegen
            Call SaveIniCurveX()

            ' Both flags are cleared last, after the cleanup steps above, and only if none of
            ' those steps threw an exception.
            bGraphXHighSpeed = False
            bGrafikXActive = False
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub RecorderStartStop()
        Try
            ' bRecorderToggle is cleared first so that a toggle request already handled here is
            ' not acted on a second time.
            bRecorderToggle = False
            If bRecorderOn Then
                RecorderStop()
            Else
                RecorderStart()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub RecorderStop()
        Try
            ' After a write error, RecorderSaveData has already closed the file, so no end mark is
            ' written. Only a database connection still needs closing.
            If Not bRecError Then
                Call RecorderSetEndMark()
                If bFileEnd Then
                    ' bFileEnd is set only when the file is full and automatic file names are on.
                    ' If a follow-up name is obtained, the method returns early with
                    ' bRecorderToggle set. The button text, drop mode and flags below are then
                    ' left unchanged.
                    If GetNextRecName() Then
                        bRecorderToggle = True
                        bRecorderOn = False
                        Exit Sub
                    End If
                End If
            ElseIf sGraphOptionsX.bDataBaseOrRec AndAlso sGraphOptionsX.sDB IsNot Nothing Then
                CloseRecorderDB()
            End If

            bRecorderOn = False
            cmdRecorder.Text = sLanguage(11)
            ' Dragging parameters into the grid is re-enabled here, once no recording is running.
            FlxParams.DropMode = DropModeEnum.Automatic
            bFileEnd = False
            bRecError = False
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub RecorderStart()
        Try
            cmdRecorder.Text = sLanguage(10)
            bRecorderOn = True
            bStartRecWithComm = False

            ' The file or database is not opened here. bRecorderTimerInit makes the next
            ' RecorderSaveData call reset the timer and call RecorderSetStartMark.
            bRecorderTimerInit = True
            fRecorderTimer = 0
            ' fRecTimer is set one scan interval behind the current fMTimer value.
            fRecTimer = fMTimer - sGraphOptionsX.lRecScanRate

            If sGraphOptionsX.bRecorderIntervallOn Then
                ' With a recording window, the interval starts at the configured window start date
                ' instead of the current time.
                If sGraphOptionsX.bRecorderWindowOn Then
                    sGraphOptionsX.sRecordingIntervallStartDate = sGraphOptionsX.sRecordingStartDate
                Else
                    sGraphOptionsX.sRecordingIntervallStartDate = DateTime.Now
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True once the target is ready for data. A False result, including the early exit
    ''' when the file is full, makes RecorderSaveData switch the recorder off.
    ''' </summary>
    Private Function RecorderSetStartMark() As Boolean
        Try
            bRingRecStart = False
            lRecCycleNum = 1
            bFileEnd = False
            bRecError = False

            ' The extension of the selected file alone chooses between database and file
            ' recording, so the rest of the recorder follows this flag.
            If GetFileExtension(sFileDlg(13).sFileName) = ".recdb" Then
                sGraphOptionsX.bDataBaseOrRec = True
            Else
                sGraphOptionsX.bDataBaseOrRec = False
            End If
            Dim wCount As Short
            If sGraphOptionsX.bDataBaseOrRec Then
                Dim wParamCount As Integer
                Dim DictRecordInfo As New Dictionary(Of String, Object)
                Dim DictRecordParams As New Dictionary(Of String, Object)
                CreateRecDBTableRecordParams(sFileDlg(13).sPath & sFileDlg(13).sFileName, sGraphOptionsX.wRecordIndex, sGraphOptionsX.sDB, True)

                Using command = sGraphOptionsX.sDB.CreateCommand()
                    command.CommandText = "PRAGMA synchronous = OFF;"
                    command.ExecuteNonQuery()
                    command.CommandText = "PRAGMA journal_mode = MEMORY;"
                    command.ExecuteNonQuery()
                    command.CommandText = "PRAGMA cache_size = -128000;"
                    command.ExecuteNonQuery()
                End Using

                DictRecordInfo.Add("@RecordingTime", GetInvariantTimeString(sGraphOptionsX.sRealDate))
                DictRecordInfo.Add("@XAxis", 1)
                DictRecordInfo.Add("@DisplayStart", 0)

                DictRecordInfo.Add("@SoftwareVersion", sProperties.sSoftwareVersionName)
                DictRecordInfo.Add("@System", sProperties.sSystemName)
                DictRecordInfo.Add("@Comment", "")
                DictRecordInfo.Add("@TotalTime", 0)
                DictRecordInfo.Add("@ParFile", Path.GetFileNameWithoutExtension(sOpenConfigFile))
                InsertInTable(DatabaseTable.RecordInfo, DictRecordInfo, sGraphOptionsX.sDB)
                wParamCount = 0
                ' One RecordParams row is written for each curve with a non-zero lNumber. The
                ' count of these rows sizes the RecordData table, so it must match the values that
                ' RecorderSaveData writes per sample.
                For wCount = 0 To CShort(wMaxGraph - 1)
                    If sGraph(wCount).lNumber Then
                        With sParams(sGraph(wCount).lParIndex)
                            wParamCount += 1
                            Dim DictRecParams As New Dictionary(Of String, Object)
                            DictRecParams.Add("@ParNumber", .lNumber)
                            DictRecParams.Add("@ParName", .sOriginalName)
                            DictRecParams.Add("@Unit", .sUnit)
                            DictRecParams.Add("@GraphMin", sGraph(wCount).fGraphMin)
                            DictRecParams.Add("@GraphMax", sGraph(wCount).fGraphMax)
                            DictRecParams.Add("@ParMin", sGraph(wCount).fParMin)
                            DictRecParams.Add("@ParMax", sGraph(wCount).fParMax)
                            DictRecParams.Add("@Format", sGraph(wCount).sFormat)
                            DictRecParams.Add("@Selected", 1)
                            DictRecParams.Add("@Visible", 1)
                            DictRecordParams = DictRecParams
                        End With
                        InsertInTable(DatabaseTable.RecordParams & sGraphOptionsX.wRecordIndex.ToString(), DictRecordParams, sGraphOptionsX.sDB)
                    End If
                Next wCount
                CreateRecDBTableRecordData(sGraphOptionsX.wRecordIndex, wParamCount, sGraphOptionsX.sDB, 0)
                Return True
            Else
                wRecFileNumber = FreeFile()
                FileOpen(wRecFileNumber, sFileDlg(13).sPath & sFileDlg(13).sFileName, OpenMode.Append)

                ' If the file is already full, it is closed and the user may choose a new file
                ' name. The function then leaves without a return value, which gives False.
                If CheckFileEnd() Then
                    FileClose(wRecFileNumber)
                    If MsgBox(sLanguage(1145) & vbCrLf & vbCrLf & sLanguage(481), vbOKCancel + vbExclamation, sLanguage(40)) = vbOK Then
                        If GetNewRecFileName() Then bRecorderToggle = True
                    End If
                    Exit Function
                End If

                Seek(wRecFileNumber, LOF(wRecFileNumber) + 1)

                If sGraphOptionsX.bBinRecActiv Then
                    PrintLine(wRecFileNumber, "[RecordingTimeBinary]")
                Else
                    PrintLine(wRecFileNumber, "[RecordingTime]")
                End If
                PrintLine(wRecFileNumber, Now.ToString("#yyyy-MM-dd#, #HH:mm:ss#"))

                PrintLine(wRecFileNumber, "[Comment]")
                PrintLine(wRecFileNumber)
                ' A 12-space placeholder follows [RecordingStart]. Its position is kept in
                ' lStartMarkPos so that RecorderSetEndMark can overwrite it later with the
                ' ring-buffer start offset.
                PrintLine(wRecFileNumber, "[RecordingStart]")
                lStartMarkPos = Seek(wRecFileNumber)
                PrintLine(wRecFileNumber, Space(12))

                PrintLine(wRecFileNumber, "[Parameter]")

                For wCount = 0 To CShort(wMaxGraph - 1)
                    If sGraph(wCount).lNumber Then
                        With sParams(sGraph(wCount).lParIndex)
                            WriteLine(wRecFileNumber, .lNumber, .sOriginalName, .sUnit, sGraph(wCount).fGraphMin, sGraph(wCount).fGraphMax, sGraph(wCount).fParMin, sGraph(wCount).fParMax, sGraph(wCount).sFormat)
                        End With
                    End If
                Next wCount

                PrintLine(wRecFileNumber, "[Data]")
                ' lRecActPos is the first byte of the data area. lSeekPosRecStart and lRecStopPos
                ' start there too, and ring recording jumps back to lSeekPosRecStart when it
                ' wraps.
                lRecActPos = Seek(wRecFileNumber)

                lSeekPosRecStart = lRecActPos
                lRecStopPos = lRecActPos

                ' The header is written in Append mode. The file is then reopened in Binary
                ' read/write mode, because ring recording must seek back and overwrite older
                ' samples.
                FileClose(wRecFileNumber)
                FileOpen(wRecFileNumber, sFileDlg(13).sPath & sFileDlg(13).sFileName, OpenMode.Binary, OpenAccess.ReadWrite)
                Seek(wRecFileNumber, lRecActPos)

                Return True
            End If
        Catch ex As Exception
            ' Whatever was opened is released, and the recorder is switched off.
            If Not sGraphOptionsX.bDataBaseOrRec Then
                FileClose(wRecFileNumber)
                wRecFileNumber = 0
            ElseIf sGraphOptionsX.sDB IsNot Nothing Then
                CloseRecorderDB()
            End If
            bRecorderToggle = False
            bRecorderOn = False
            cmdRecorder.Text = sLanguage(11)
            ' Only these two error numbers offer the user a new file name and set bRecorderToggle
            ' when one is chosen. Any other error just returns False.
            If Err.Number = 55 Then
                If NORROLIXMsgBox(Replace(sLanguage(1074), "xxx", sFileDlg(13).sFileName) & vbCrLf & sLanguage(1076), vbOKCancel + vbExclamation, sLanguage(40), -1) = vbOK Then
                    If GetNewRecFileName() Then bRecorderToggle = True
                End If
            ElseIf Err.Number = 52 Then
                If MsgBox(sLanguage(1145) & vbCrLf & vbCrLf & sLanguage(481), vbOKCancel + vbExclamation, sLanguage(40)) = vbOK Then
                    If GetNewRecFileName() Then bRecorderToggle = True
                End If
            End If
            Return False
        Finally

        End Try


    End Function
    Private Sub RecorderSetEndMark()
        Dim wFileNumber As Short
        Dim sFileName As String = ""
        Dim sStopMark As String = ""
        ' dRecMinTime holds the time stamp of the oldest sample still present after a ring wrap.
        ' It stays 0 if none is read.
        Dim dRecMinTime As Double
        Dim sZeit As String = Space(20)

        Try
            If sGraphOptionsX.bDataBaseOrRec Then
                Dim dTime As Double
                If bRingRecStart Then
                    dTime = fRecorderTimer - dRecMinTime
                Else
                    dTime = fRecorderTimer
                End If
                ' The total time is stored rounded to three decimals with a culture-invariant
                ' decimal point, and it is written only to the RecordInfo row of the current
                ' record index.
                UpdateTable(DatabaseTable.RecordInfo, New ValueTuple(Of String, Object)() {("@TotalTime", Math.Round(dTime, 3).ToString(CultureInfo.InvariantCulture))}, sGraphOptionsX.sDB, $"update {DatabaseTable.RecordInfo} set TotalTime=@TotalTime  where id=" & sGraphOptionsX.wRecordIndex.ToString())
                CreateRecDBIndex(sGraphOptionsX.wRecordIndex, sGraphOptionsX.sDB)
                CloseRecorderDB()
            Else
                ' After a ring wrap, the sample at lRecActPos (the next one due to be overwritten)
                ' is the oldest one kept. If the write position is at the end of the file, the
                ' oldest sample sits at the data start instead. Binary files store it as a Double.
                ' Text files store it as the first tab field of a 20-character block.
                If bRingRecStart Then
                    If lRecActPos < LOF(wRecFileNumber) + 1 Then
                        If sGraphOptionsX.bBinRecActiv Then
                            FileGet(wRecFileNumber, dRecMinTime)
                        Else
                            FileGet(wRecFileNumber, sZeit)
                            Dim sData() As String = Split(sZeit, vbTab)
                            If TestNumeric(sData(0)) Then
                                dRecMinTime = sData(0)
                            End If
                        End If
                    Else
                        Seek(wRecFileNumber, lSeekPosRecStart)
                        If sGraphOptionsX.bBinRecActiv Then
                            FileGet(wRecFileNumber, dRecMinTime)
                        Else
                            FileGet(wRecFileNumber, sZeit)
                            Dim sData() As String = Split(sZeit, vbTab)
                            If TestNumeric(sData(0)) Then
                                dRecMinTime = sData(0)
                            End If
                        End If
                    End If
                End If

                Seek(wRecFileNumber, lRecActPos)
                ' If the file extends past lRecStopPos, the bytes up to lRecStopPos are copied
                ' into a temporary file. That file then replaces the recording, so stale data
                ' beyond the last valid sample is dropped.
                If lRecStopPos < (LOF(wRecFileNumber) + 1) Then
                    FileClose(wRecFileNumber)
                    wRecFileNumber = FreeFile()
                    FileOpen(wRecFileNumber, sFileDlg(13).sPath & sFileDlg(13).sFileName, OpenMode.Binary, OpenAccess.ReadWrite)
                    sFileName = GetTempFile(sFileDlg(13).sPath)
                    wFileNumber = FreeFile()
                    FileOpen(wFileNumber, sFileName, OpenMode.Binary, OpenAccess.ReadWrite)
                    FileContentCopy(1, lRecStopPos, wFileNumber, wRecFileNumber)
                    FileClose(wFileNumber)
                    FileClose(wRecFileNumber)
                    Kill(sFileDlg(13).sPath & sFileDlg(13).sFileName)
                    Rename(sFileName, sFileDlg(13).sPath & sFileDlg(13).sFileName)
                    wRecFileNumber = FreeFile()
                    FileOpen(wRecFileNumber, sFileDlg(13).sPath & sFileDlg(13).sFileName, OpenMode.Binary, OpenAccess.ReadWrite)
                End If

                ' The stop mark is the offset of the oldest sample from the data start, or 0 when
                ' the ring never wrapped. It is written into the 12-space placeholder reserved by
                ' RecorderSetStartMark.
                If bRingRecStart And lRecActPos < (LOF(wRecFileNumber) + 1) Then
                    sStopMark = lRecActPos - lSeekPosRecStart
                Else
                    sStopMark = 0
                End If
                FilePut(wRecFileNumber, sStopMark, lStartMarkPos)
                FileClose(wRecFileNumber)
                ' The file is reopened in Append mode so that the [TotalTime] section follows the
                ' data. Binary recordings first get an empty line that ends the binary block.
                FileOpen(wRecFileNumber, sFileDlg(13).sPath & sFileDlg(13).sFileName, OpenMode.Append)
                Seek(wRecFileNumber, lRecStopPos)
                If sGraphOptionsX.bBinRecActiv Then
                    PrintLine(wRecFileNumber, "")
                End If
                If sGraphOptionsX.bBinRecActiv Then
                    PrintLine(wRecFileNumber, "[TotalTimeBinary]")
                Else
                    PrintLine(wRecFileNumber, "[TotalTime]")
                End If
                ' In ring mode, the total time is the span actually kept. For example, with a
                ' timer of 150.0 s and an oldest kept sample at 90.5 s, 59.500 is written.
                If bRingRecStart Then
                    PrintLine(wRecFileNumber, Format(fRecorderTimer - dRecMinTime, "0.000"))
                Else
                    PrintLine(wRecFileNumber, Format(fRecorderTimer, "0.000"))
                End If
                PrintLine(wRecFileNumber)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' In file mode the recording file is always closed here, even after an exception.
            If Not sGraphOptionsX.bDataBaseOrRec Then
                FileClose(wRecFileNumber)
            End If
        End Try
    End Sub

    Public Sub RecorderSaveData()
        Dim dValue As Double
        Dim wCount As Short
        Dim sZeit As String = ""
        Dim wNumber As Short

        Try
            ' The first call after RecorderStart opens the target and fixes sRealDate. Every
            ' database time stamp is computed from sRealDate.
            If bRecorderTimerInit Then
                fRecorderTimer = 0
                bRecorderTimerInit = False
                sGraphOptionsX.sRealDate = DateTime.Now
                If Not RecorderSetStartMark() Then
                    bRecorderOn = False
                    cmdRecorder.Text = sLanguage(11)
                    Exit Sub
                End If
            Else
                ' fRecorderTimer adds up the change in fMTimer divided by 1000. For example,
                ' fMTimer 12500 against fRecTimer 12000 adds 0.5.
                fRecorderTimer += (fMTimer - fRecTimer) / 1000
            End If
            fRecTimer = fMTimer
            If sGraphOptionsX.bDataBaseOrRec Then
                Dim insertString As New Text.StringBuilder()
                If sGraphOptionsX.bRingRec Then
                    ' lRecCycleNum is raised only in file mode, so in database mode this deletes
                    ' rows older than the timer minus one buffer length. With a 60 s buffer and a
                    ' timer of 75.2, rows with TimeStamp below 15.2 are removed. The comma is
                    ' replaced because ToString follows the current culture.
                    If sGraphOptionsX.lRecTimeBuffer * lRecCycleNum < fRecorderTimer Then
                        RunDBCommand("delete from RecordData" & sGraphOptionsX.wRecordIndex.ToString & " where TimeStamp<" & (fRecorderTimer - sGraphOptionsX.lRecTimeBuffer * lRecCycleNum).ToString.Replace(",", "."), sGraphOptionsX.sDB)
                    End If
                End If
                ' The value list holds the relative time with three decimals, the absolute time as
                ' an OLE Automation date, and one quoted value per active curve. The command
                ' prefix is inserted in front with the same curve count, so the column count
                ' matches the values.
                With insertString
                    .Append(fRecorderTimer.ToString("F03", CultureInfo.InvariantCulture))
                    .Append("','")
                    .Append(sGraphOptionsX.sRealDate.AddSeconds(fRecorderTimer).ToOADate().ToString(CultureInfo.InvariantCulture))
                    .Append("'")
                    Dim wParamCount As Integer = 0
                    For wCount = 0 To CShort(wMaxGraph - 1)
                        If sGraph(wCount).lNumber Then
                            .Append(",'" & sGraph(wCount).fValue.ToString(CultureInfo.InvariantCulture) & "'")
                            wParamCount += 1
                        End If
                    Next wCount
                    .Append(")")
                    .Insert(0, CreateFirstPartCommand(DatabaseTable.RecordData, sGraphOptionsX.wRecordIndex, wParamCount, 0))
                End With
                RunDBCommand(insertString.ToString, sGraphOptionsX.sDB)
            Else
                sZeit = Format(fRecorderTimer, "0.000")
                ' dValue is parsed back from the rounded text, so binary and text recordings carry
                ' the same three-decimal time stamp.
                dValue = sZeit
                If sGraphOptionsX.bRingRec Then
                    ' Each time another buffer length has passed (60, 120, 180 s for a 60 s
                    ' buffer), the current end is kept as lRecStopPos. Writing then continues at
                    ' the data start, overwriting the oldest samples.
                    If sGraphOptionsX.lRecTimeBuffer * lRecCycleNum < fRecorderTimer Then
                        lRecStopPos = Seek(wRecFileNumber)
                        Seek(wRecFileNumber, lSeekPosRecStart)
                        bRingRecStart = True
                        lRecCycleNum = lRecCycleNum + 1
                    End If
                End If
                ' When the file is full, ring mode wraps in the same way. Otherwise the recorder
                ' requests a stop, and bFileEnd additionally asks for a follow-up file when
                ' automatic file names are on. No sample is written on that call.
                If CheckFileEnd() Then
                    If sGraphOptionsX.bRingRec Then
                        lRecStopPos = Seek(wRecFileNumber)
                        Seek(wRecFileNumber, lSeekPosRecStart)
                        bRingRecStart = True
                        lRecCycleNum = lRecCycleNum + 1
                    Else
                        If sGraphOptionsX.bAutoFileName Then
                            bFileEnd = True
                        End If
                        bRecorderToggle = True

                    End If
                Else
                    If sGraphOptionsX.bBinRecActiv Then
                        FilePut(wRecFileNumber, dValue)
                        For wCount = 0 To CShort(wMaxGraph - 1)
                            If sGraph(wCount).lNumber Then
                                FilePut(wRecFileNumber, sGraph(wCount).fValue)
                            End If
                        Next wCount
                    Else
                        For wCount = 0 To CShort(wMaxGraph - 1)
                            If sGraph(wCount).lNumber Then
                                sZeit = sZeit & vbTab & Trim(sGraph(wCount).fValue)
                                wNumber = wNumber + 1
                            End If
                        Next wCount
                        ' Each text record is padded or cut to 20 characters per column, time
                        ' included. With two curves, that gives 60 characters plus CRLF. The fixed
                        ' length lets ring mode overwrite records in place and lets
                        ' RecorderSetEndMark read the time from the first 20 characters.
                        sZeit = (sZeit & Space(20 * (wNumber + 1))).Substring(0, 20 * (wNumber + 1))
                        FilePut(wRecFileNumber, sZeit & vbCrLf, , False)
                    End If
                    lRecActPos = Seek(wRecFileNumber)
                    ' lRecStopPos marks the furthest valid data. It follows every write until the
                    ' first wrap, and after that it only moves when overwriting goes beyond the
                    ' previous end.
                    If Not bRingRecStart Or lRecActPos > lRecStopPos Then
                        lRecStopPos = lRecActPos
                    End If
                End If
            End If
        Catch ex As Exception
            ' Setting bRecError makes RecorderStop skip the end mark, because the file is closed
            ' here.
            bRecorderToggle = True
            bRecError = True
            FileClose(wRecFileNumber)
            MessageBox.Show(ex.ToString)
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Stores the settings of every curve slot in its own CurveN section of the INI file in
    ''' sFileDlg(5), plus the numbers of sGraphNo under ShowParams. Boolean flags are written as
    ''' numbers, so True becomes -1.
    ''' </summary>
    Public Sub SaveCurveParams()
        Dim wCount As Short
        Dim sSection As String = ""
        Dim sFileName As String = ""

        Try
            sFileName = sFileDlg(5).sPath & sFileDlg(5).sFileName
            For wCount = 0 To CShort(wMaxGraph - 1)
                sSection = "Curve" & Trim(wCount)
                SaveIniStringFile(sSection, "Number", Trim(sGraph(wCount).lNumber), sFileName)
                SaveIniStringFile(sSection, "GraphMin", Trim(sGraph(wCount).fGraphMin), sFileName)
                SaveIniStringFile(sSection, "GraphMax", Trim(sGraph(wCount).fGraphMax), sFileName)
                SaveIniStringFile(sSection, "CurveBlank", Trim(CShort(sGraph(wCount).bCurveBlank)), sFileName)
                SaveIniStringFile(sSection, "Highlight", Trim(CInt(sGraph(wCount).bCurveHighLight)), sFileName)
            Next wCount
            For wCount = 0 To CShort(wMaxGraph - 1)
                SaveIniStringFile("ShowParams", "Number" & Trim(wCount), Trim(sGraphNo(wCount).lNumber), sFileName)
            Next wCount
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub SetGraphOffline()

        ' A running graph is stopped and marked to restart with communication. fXOld moves two
        ' steps on only while it is non-zero and below fGraphXmax - 1.
        If bGrafikStart Then
            Call StartStop()
            If lAktSavePos <> -1 Then
                sSavePos(lAktSavePos).X = 0
            End If
            If fXOld <> 0 And fXOld < fGraphXmax - 1 Then
                fXOld = fXOld + 2
            End If
            bSavePosStop = False
            bStartGraphWithComm = True
        End If

        If cmdStart.Enabled Then
            cmdStart.Enabled = False
            cmdRecorder.Enabled = False
            lblScanRate.Text = ""
        End If

        ' bStartRecWithComm is set only when the recording stops because of a communication
        ' time-out, not on other offline cases.
        If Kommunikation.bTimeOut And bRecorderOn Then
            bStartRecWithComm = True
        End If
        If bRecorderOn Then
            Call RecorderStop()
        End If

        ' Clearing bSetInit makes the parameter sets be set up again the next time the graph goes
        ' online.
        bSetInit = False
    End Sub

    Public Sub SetGraphStop()

        If bGrafikStart Then
            Call StartStop()
        End If

    End Sub

    ''' <summary>
    ''' Closes the recording database of the X-Y recorder and clears sGraphOptionsX.sDB.
    ''' </summary>
    Private Sub CloseRecorderDB()
        ' sDB is used without a null check, so callers must make sure a connection is open, as the
        ' checks before each call do.
        sGraphOptionsX.sDB.Close()
        sGraphOptionsX.sDB.Dispose()
        sGraphOptionsX.sDB = Nothing
    End Sub

End Class
