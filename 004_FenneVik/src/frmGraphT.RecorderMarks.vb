' Records live graph values either into an SQLite recording database (.recdb) or into a sectioned
' recorder file, and keeps per-curve display settings in an INI file. RecorderSaveData is called
' for each sample; its first call sets up the start through RecorderSetStartMark, and later calls
' append or, in ring mode, overwrite old data. RecorderSetEndMark finishes a recording by storing
' the total time and, for files, fixing up the start marker. The methods share form-level state:
' the open file number, the byte positions lSeekPosRecStart, lRecActPos, lRecStopPos and
' lStartMarkPos, the ring flags and fRecorderTimer. SetGraphOffline stops the graph and the
' recorder when the connection is lost.
Imports System.Data.SQLite
Imports System.Globalization
Imports System.Text
Imports HwParameters

Partial Friend Class frmGraphT
    Inherits BasicForm

    ''' <summary>
    ''' Prepares a new recording and returns False if it could not be started. The ring state is
    ''' reset first so RecorderSaveData begins in its first cycle.
    ''' </summary>
    Private Function RecorderSetStartMark() As Boolean
        Try
            bRingRecStart = False
            lRecCycleNum = 1
            bFileEnd = False
            bRecError = False

            ' The file extension alone picks the mode, and every later recorder method branches on
            ' this flag.
            If GetFileExtension(sFileDlg(3).sFileName) = ".recdb" Then
                sGraphOptionsT.bDataBaseOrRec = True
            Else
                sGraphOptionsT.bDataBaseOrRec = False
            End If

            If sGraphOptionsT.bDataBaseOrRec Then
                Dim wNumOfGraphs As Integer

                Dim dicRecordInfo As New Dictionary(Of String, Object)
                ' Creates the parameter table for this record index, so the parameter rows below
                ' have a table to go into.
                CreateRecDBTableRecordParams(sFileDlg(3).sPath & sFileDlg(3).sFileName, sGraphOptionsT.wRecordIndex, sGraphOptionsT.sDB, True)
                Using cmd As SQLiteCommand = sGraphOptionsT.sDB.CreateCommand()
                    cmd.CommandText = "PRAGMA synchronous = OFF;"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "PRAGMA journal_mode = MEMORY;"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "PRAGMA cache_size = -128000;"
                    cmd.ExecuteNonQuery()
                End Using
                dicRecordInfo.Add("@RecordingTime", GetInvariantTimeString(sGraphOptionsT.sRealDate))
                dicRecordInfo.Add("@XAxis", 1)
                dicRecordInfo.Add("@DisplayStart", 0)
                dicRecordInfo.Add("@SoftwareVersion", sProperties.sSoftwareVersionName)
                dicRecordInfo.Add("@System", sProperties.sSystemName)
                dicRecordInfo.Add("@Comment", "")
                dicRecordInfo.Add("@TotalTime", 0)
                dicRecordInfo.Add("@ParFile", IO.Path.GetFileNameWithoutExtension(sOpenConfigFile))
                InsertInTable(DatabaseTable.RecordInfo, dicRecordInfo, sGraphOptionsT.sDB)
                ' Only curves with a nonzero number are recorded, and the count gives the number
                ' of value columns in the data table. For example, 8 slots with 3 in use give 3
                ' columns.
                wNumOfGraphs = 0
                For i = 0 To wMaxGraph - 1
                    If sGraph(i).lNumber = 0 Then Continue For
                    With sParams(sGraph(i).lParIndex)
                        wNumOfGraphs += 1
                        Dim dicParam As New Dictionary(Of String, Object)
                        With dicParam
                            .Add("@ParNumber", sParams(sGraph(i).lParIndex).lNumber)
                            .Add("@ParName", sParams(sGraph(i).lParIndex).sOriginalName)
                            .Add("@Unit", sParams(sGraph(i).lParIndex).sUnit)
                            .Add("@GraphMin", sGraph(i).fGraphMin)
                            .Add("@GraphMax", sGraph(i).fGraphMax)
                            .Add("@ParMin", sGraph(i).fParMin)
                            .Add("@ParMax", sGraph(i).fParMax)
                            .Add("@Format", sGraph(i).sFormat)
                            .Add("@Selected", 1)
                            .Add("@Visible", 1)
                        End With
                        InsertInTable(DatabaseTable.RecordParams & sGraphOptionsT.wRecordIndex.ToString, dicParam, sGraphOptionsT.sDB)
                    End With
                Next
                ' The data table is created only after all the parameter rows have been written.
                CreateRecDBTableRecordData(sGraphOptionsT.wRecordIndex, wNumOfGraphs, sGraphOptionsT.sDB, 0)
            Else
                ' open file for recorder
                wRecFileNumber = FreeFile()
                ' Append mode is used first so an existing file keeps its earlier recordings and
                ' the new one is added at the end.
                FileOpen(wRecFileNumber, sFileDlg(3).sPath & sFileDlg(3).sFileName, OpenMode.Append)
                ' new file ?
                If CheckFileEnd() Then
                    ' yes, jump to end
                    FileClose(wRecFileNumber)
                    bRecorderOn = False
                    cmdRecorder.Text = sLanguage(11)
                    If MsgBox(sLanguage(1145) & vbCrLf & vbCrLf & sLanguage(481), vbQuestion Or vbOKCancel Or vbCritical, sLanguage(40)) = MsgBoxResult.Ok Then
                        If GetNewRecFileName() Then
                            bRecorderToggle = True
                        End If
                    End If
                    Exit Function
                End If
                ' Seek positions are 1-based, so LOF + 1 is the first byte after the existing
                ' content.
                Seek(wRecFileNumber, LOF(wRecFileNumber) + 1)
                If sGraphOptionsT.bBinRecActiv Then
                    PrintLine(wRecFileNumber, "[RecordingTimeBinary]")
                Else
                    PrintLine(wRecFileNumber, "[RecordingTime]")
                End If
                PrintLine(wRecFileNumber, Now.ToString("#yyyy-MM-dd#, #HH:mm:ss#"))
                PrintLine(wRecFileNumber, "[Comment]")
                PrintLine(wRecFileNumber)
                PrintLine(wRecFileNumber, "[RecordingStart]")
                ' Reserves 12 blank characters whose position is kept in lStartMarkPos;
                ' RecorderSetEndMark later overwrites them with the ring start offset.
                lStartMarkPos = Seek(wRecFileNumber)
                PrintLine(wRecFileNumber, Space(12))
                PrintLine(wRecFileNumber, "[Parameter]")
                For i = 0 To wMaxGraph - 1
                    If sGraph(i).lNumber = 0 Then Continue For
                    With sParams(sGraph(i).lParIndex)
                        ' WriteLine quotes the strings and separates the fields with commas,
                        ' giving one line per recorded curve in slot order, the same order used
                        ' for the data values.
                        WriteLine(wRecFileNumber, .lNumber, .sOriginalName, .sUnit, sGraph(i).fGraphMin, sGraph(i).fGraphMax, sGraph(i).fParMin, sGraph(i).fParMax, sGraph(i).sFormat)
                    End With
                Next
                PrintLine(wRecFileNumber, "[Data]")
                ' At this point the data start, the current write position and the furthest
                ' written position are all equal; ring mode later jumps back to lSeekPosRecStart.
                lRecActPos = Seek(wRecFileNumber)
                lSeekPosRecStart = lRecActPos
                lRecStopPos = lRecActPos
                FileClose(wRecFileNumber)
                ' The file is reopened in Binary read/write mode so that samples can overwrite
                ' earlier data in ring mode, which Append mode cannot do.
                FileOpen(wRecFileNumber, sFileDlg(3).sPath & sFileDlg(3).sFileName, OpenMode.Binary, OpenAccess.ReadWrite)
                Seek(wRecFileNumber, lRecActPos)
            End If
            Return True
        Catch ex As Exception
            ' Only the file mode holds a VB file number that needs closing here.
            If Not sGraphOptionsT.bDataBaseOrRec Then
                FileClose(wRecFileNumber)
                wRecFileNumber = 0
            End If
            bRecorderToggle = False
            bRecorderOn = False
            cmdRecorder.Text = sLanguage(11)
            RecorderSetStartMark = False
            ' Runtime error 55 offers a new file name through NORROLIXMsgBox, and error 52 shows
            ' the same prompt as the full-file case. If a new name is accepted, setting
            ' bRecorderToggle asks for the recorder to be toggled again.
            If Err.Number = 55 Then
                If NORROLIXMsgBox(Replace(sLanguage(1074), "xxx", sFileDlg(3).sFileName) & vbCrLf & sLanguage(1076), vbOKCancel Or vbExclamation, sLanguage(40), -1) = vbOK Then
                    If GetNewRecFileName() Then
                        bRecorderToggle = True
                    End If
                End If
            ElseIf Err.Number = 52 Then
                If MsgBox(sLanguage(1145) & vbCrLf & vbCrLf & sLanguage(481), vbQuestion Or vbOKCancel Or vbCritical, sLanguage(40)) = MsgBoxResult.Ok Then
                    If GetNewRecFileName() Then
                        bRecorderToggle = True
                    End If
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Finishes the current recording. dStartPos is the time stamp of the oldest sample still in a
    ''' wrapped ring, so the total time covers only the data kept.
    ''' </summary>
    Private Sub RecorderSetEndMark()
        Dim wFileNumberTemp As Short
        Dim sFileNameTemp As String = ""
        Dim sSeekPosString As String = ""
        Dim dStartPos As Double
        Dim sReadString As String = Space(20)
        Try
            If sGraphOptionsT.bDataBaseOrRec Then
                ' dStartPos is never set on the database path and stays 0, so the stored TotalTime
                ' equals fRecorderTimer rounded to 3 decimals.
                modDataBase.UpdateTable(DatabaseTable.RecordInfo, {New ValueTuple(Of String, Object)("@TotalTime", Math.Round(If(bRingRecStart, fRecorderTimer - dStartPos, fRecorderTimer), 3).ToString(CultureInfo.InvariantCulture))}, sGraphOptionsT.sDB, $"update {DatabaseTable.RecordInfo} set TotalTime=@TotalTime  where id=" & sGraphOptionsT.wRecordIndex.ToString)
                ' The index is created once at the end instead of while inserting, and then the
                ' connection is closed and released.
                CreateRecDBIndex(sGraphOptionsT.wRecordIndex, sGraphOptionsT.sDB)
                sGraphOptionsT.sDB.Close()
                sGraphOptionsT.sDB.Dispose()
                sGraphOptionsT.sDB = Nothing
            Else
                ' if recorder ring was overflow read first time
                If bRingRecStart Then
                    ' After a wrap, lRecActPos is where the next sample would overwrite, which is
                    ' the oldest surviving sample. If it lies past the file end, the oldest sample
                    ' is the first one at lSeekPosRecStart.
                    If lRecActPos < LOF(wRecFileNumber) + 1 Then
                        If sGraphOptionsT.bBinRecActiv Then
                            FileGet(wRecFileNumber, dStartPos)
                        Else
                            ' Text records are padded fields of 20 characters, so reading 20
                            ' characters and splitting at the tab gives the time stamp field.
                            FileGet(wRecFileNumber, sReadString, , False)
                            Dim sInputArray() As String = Split(sReadString, vbTab)
                            If TestNumeric(sInputArray(0)) Then
                                dStartPos = CDbl(sInputArray(0))
                            End If
                        End If
                    Else
                        Seek(wRecFileNumber, lSeekPosRecStart)
                        If sGraphOptionsT.bBinRecActiv Then
                            FileGet(wRecFileNumber, dStartPos)
                        Else
                            FileGet(wRecFileNumber, sReadString, , False)
                            Dim sInputArray() As String = Split(sReadString, vbTab)
                            If TestNumeric(sInputArray(0)) Then
                                dStartPos = CDbl(sInputArray(0))
                            End If
                        End If
                    End If
                End If
                Seek(wRecFileNumber, lRecActPos)
                ' Bytes after lRecStopPos are stale data from before the wrap. Only the content up
                ' to lRecStopPos is copied into a temporary file, which then replaces the recorder
                ' file.
                If lRecStopPos < LOF(wRecFileNumber) + 1 Then
                    FileClose(wRecFileNumber)
                    ' recorder ring was overflow, rearrange data
                    wRecFileNumber = FreeFile()
                    FileOpen(wRecFileNumber, sFileDlg(3).sPath & sFileDlg(3).sFileName, OpenMode.Binary, OpenAccess.ReadWrite)
                    sFileNameTemp = GetTempFile(sFileDlg(3).sPath)
                    wFileNumberTemp = FreeFile()
                    FileOpen(wFileNumberTemp, sFileNameTemp, OpenMode.Binary, OpenAccess.ReadWrite)
                    FileContentCopy(1, lRecStopPos, wFileNumberTemp, wRecFileNumber)
                    FileClose(wFileNumberTemp)
                    FileClose(wRecFileNumber)
                    Kill(sFileDlg(3).sPath & sFileDlg(3).sFileName)
                    Rename(sFileNameTemp, sFileDlg(3).sPath & sFileDlg(3).sFileName)
                    wRecFileNumber = FreeFile()
                    FileOpen(wRecFileNumber, sFileDlg(3).sPath & sFileDlg(3).sFileName, OpenMode.Binary, OpenAccess.ReadWrite)
                End If
                ' set marker at Recording start
                If bRingRecStart And lRecActPos < LOF(wRecFileNumber) + 1 Then
                    sSeekPosString = lRecActPos - lSeekPosRecStart
                Else
                    sSeekPosString = 0
                End If
                ' Writes the offset into the 12 reserved spaces without a length prefix, so the
                ' header layout does not change.
                FilePut(wRecFileNumber, sSeekPosString, lStartMarkPos, False)
                FileClose(wRecFileNumber)
                FileOpen(wRecFileNumber, sFileDlg(3).sPath & sFileDlg(3).sFileName, OpenMode.Append)
                Seek(wRecFileNumber, lRecStopPos)
                ' In binary mode a line break is written first, so the section header starts on
                ' its own line after the raw data.
                If sGraphOptionsT.bBinRecActiv Then
                    PrintLine(wRecFileNumber, "")
                End If
                If sGraphOptionsT.bBinRecActiv Then
                    PrintLine(wRecFileNumber, "[TotalTimeBinary]")
                Else
                    PrintLine(wRecFileNumber, "[TotalTime]")
                End If
                ' In ring mode the total is the span still kept in the file. For example, a timer
                ' of 130.5 and a start of 70.25 give "60.250".
                If bRingRecStart Then
                    PrintLine(wRecFileNumber, Format(fRecorderTimer - dStartPos, "0.000"))
                Else
                    PrintLine(wRecFileNumber, Format(fRecorderTimer, "0.000"))
                End If
                PrintLine(wRecFileNumber)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' close data file
            If Not sGraphOptionsT.bDataBaseOrRec Then
                FileClose(wRecFileNumber)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Stores one sample of all active curves. The first call after bRecorderTimerInit is set opens
    ''' the recording, and a failed start sets bRecError and writes nothing.
    ''' </summary>
    Public Sub RecorderSaveData()
        Dim sSaveString As String = ""
        Dim dValue As Double
        Dim wActualGraph As Short
        Dim wGraphCount As Short
        Try
            ' set time stamp
            If bRecorderTimerInit Then
                ' set start time for recorder
                fRecorderTimer = 0
                bRecorderTimerInit = False
                sGraphOptionsT.sRealDate = DateTime.Now
                If Not RecorderSetStartMark() Then bRecError = True : Exit Sub
            Else
                ' fMTimer and fRecTimer are in milliseconds. For example, 15250 - 15000 adds 0.25
                ' s to the recording time.
                fRecorderTimer += (fMTimer - fRecTimer) / 1000
            End If
            ' save old x value
            fRecTimer = fMTimer
            If sGraphOptionsT.bDataBaseOrRec Then
                Dim sbData As New StringBuilder
                ' lRecCycleNum is not advanced on the database path, so this keeps a sliding
                ' window of lRecTimeBuffer seconds. For example, a buffer of 60 at time 75.3
                ' deletes the rows stamped before 15.3. Commas are replaced so the SQL literal
                ' always uses a decimal point.
                If (sGraphOptionsT.bRingRec AndAlso sGraphOptionsT.lRecTimeBuffer * lRecCycleNum < fRecorderTimer) Then
                    modDataBase.RunDBCommand("delete from RecordData" & sGraphOptionsT.wRecordIndex.ToString & " where TimeStamp<" & (fRecorderTimer - sGraphOptionsT.lRecTimeBuffer * lRecCycleNum).ToString.Replace(",", "."), sGraphOptionsT.sDB)
                End If
                With sbData
                    ' Builds the values part of the insert: the relative time, the absolute time
                    ' as an OLE date, then one quoted value per active curve in slot order, closed
                    ' by ")".
                    .Append(fRecorderTimer.ToString("F03", CultureInfo.InvariantCulture) & "','")
                    .Append((sGraphOptionsT.sRealDate.AddSeconds(fRecorderTimer).ToOADate).ToString(Globalization.CultureInfo.InvariantCulture) & "'")
                    For i = 0 To wMaxGraph - 1
                        If sGraph(i).lNumber = 0 Then Continue For
                        .Append(",'" & sGraph(i).fValue.ToString(CultureInfo.InvariantCulture) & "'")
                        wActualGraph += 1
                    Next
                    .Append(")")
                    ' The prefix from CreateFirstPartCommand is inserted in front and is built for
                    ' wActualGraph value columns.
                    .Insert(0, modDataBase.CreateFirstPartCommand(DatabaseTable.RecordData, sGraphOptionsT.wRecordIndex, wActualGraph, 0))
                    modDataBase.RunDBCommand(sbData.ToString, sGraphOptionsT.sDB)
                End With
            Else

                ' The time is rounded to 3 decimals through Format and back, so the binary value
                ' matches the text form.
                sSaveString = Format(fRecorderTimer, "0.000")
                dValue = CDbl(sSaveString)
                ' recorder ring 
                If sGraphOptionsT.bRingRec Then
                    ' With a 60 s buffer the write position jumps back to the data start at 60 s,
                    ' 120 s and so on. lRecStopPos keeps the end of the valid data so
                    ' RecorderSetEndMark can cut off anything beyond it.
                    If sGraphOptionsT.lRecTimeBuffer * lRecCycleNum < fRecorderTimer Then
                        lRecStopPos = Seek(wRecFileNumber)
                        Seek(wRecFileNumber, lSeekPosRecStart)
                        bRingRecStart = True
                        lRecCycleNum += 1
                    End If
                End If
                ' file end ?
                If CheckFileEnd() Then
                    If sGraphOptionsT.bRingRec Then
                        lRecStopPos = Seek(wRecFileNumber)
                        Seek(wRecFileNumber, lSeekPosRecStart)
                        bRingRecStart = True
                        lRecCycleNum += 1
                    Else
                        If sGraphOptionsT.bAutoFileName Then
                            bFileEnd = True
                        End If
                        bRecorderToggle = True
                    End If
                Else
                    ' save values in file
                    If sGraphOptionsT.bBinRecActiv Then
                        ' A binary record is the Double time stamp followed by each active curve
                        ' value, written with no separators.
                        FilePut(wRecFileNumber, dValue)
                        ' write params
                        For i = 0 To wMaxGraph - 1
                            If sGraph(i).lNumber = 0 Then Continue For
                            FilePut(wRecFileNumber, sGraph(i).fValue)
                        Next
                    Else
                        ' write params
                        For i = 0 To wMaxGraph - 1
                            If sGraph(i).lNumber = 0 Then Continue For
                            sSaveString += vbTab & Trim(CStr(sGraph(i).fValue))
                            wGraphCount += 1
                        Next
                        ' add spaces
                        sSaveString = (sSaveString & Space(20 * (wGraphCount + 1))).Substring(0, 20 * (wGraphCount + 1))
                        FilePut(wRecFileNumber, sSaveString & vbCrLf, , False)
                    End If
                    lRecActPos = Seek(wRecFileNumber)
                    ' Before the first wrap the stop position follows every write. After a wrap it
                    ' moves only once writing passes the old end.
                    If Not bRingRecStart Or lRecActPos > lRecStopPos Then lRecStopPos = lRecActPos
                End If
            End If
        Catch ex As Exception
            ' Any failure sets bRecorderToggle to request a stop, marks the error and closes the
            ' recorder file.
            bRecorderToggle = True
            bRecError = True
            FileClose(wRecFileNumber)
            MessageBox.Show(ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The reload work itself runs through the waiting window, which is given the
    ''' eReloadRecorderData routine and a message.
    ''' </summary>
    Private Sub ReloadRecorderData()
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ShowWaitingWindow(eWaitingRoutine.eReloadRecorderData, sLanguage(529), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Exit Sub
        End Try
    End Sub

    Sub ReloadRecorderDataSub()
        Try
            ' bReloadRecorder is set while the reload runs so other code can see that recorder
            ' data is being loaded. bReloadDataDir selects the Post or Pre variant.
            bReloadRecorder = True
            If bReloadDataDir Then
                ReloadRecorderDataPost()
            Else
                ReloadRecorderDataPre()
            End If
            bReloadRecorder = False
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Writes each curve slot into its own INI section named Curve0, Curve1 and so on, in the file
    ''' chosen in file dialog slot 5.
    ''' </summary>
    Public Sub SaveCurveParams()
        Dim wIndex As Short
        Dim sSectionName As String = ""
        Dim sFileName As String = ""
        Try
            ' build recorder file name
            sFileName = sFileDlg(5).sPath & sFileDlg(5).sFileName
            For wIndex = 0 To wMaxGraph - 1
                ' section name
                sSectionName = "Curve" & Trim(CStr(wIndex))
                ' set params
                SaveIniStringFile(sSectionName, "Number", Trim(CStr(sGraph(wIndex).lNumber)), sFileName)
                SaveIniStringFile(sSectionName, "GraphMin", Trim(CStr(sGraph(wIndex).fGraphMin)), sFileName)
                SaveIniStringFile(sSectionName, "GraphMax", Trim(CStr(sGraph(wIndex).fGraphMax)), sFileName)
                ' CShort turns True into -1 and False into 0, so the INI stores -1 for set flags.
                SaveIniStringFile(sSectionName, "AutoScale", Trim(CStr(CShort(sGraph(wIndex).bAutoScale))), sFileName)
                SaveIniStringFile(sSectionName, "CurveBlank", Trim(CStr(CShort(sGraph(wIndex).bCurveBlank))), sFileName)
                SaveIniStringFile(sSectionName, "Highlight", Trim(CStr(CInt(sGraph(wIndex).bCurveHighLight))), sFileName)
            Next wIndex
            ' show params
            For wIndex = 0 To wMaxGraph - 1
                ' The ShowParams section stores the numbers from sGraphNo, one key per slot,
                ' separately from the curve settings.
                SaveIniStringFile("ShowParams", "Number" & Trim(CStr(wIndex)), Trim(CStr(sGraphNo(wIndex).lNumber)), sFileName)
            Next wIndex
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Called when the connection is lost. It stops the graph and the recorder and sets flags so
    ''' both can restart when communication returns.
    ''' </summary>
    Public Sub SetGraphOffline()
        Try
            If bGrafikStart Then
                StartStop()
                ' A value of -1 means there is no current save position. Otherwise its X share is
                ' taken off fSaveTime if bSavePosOv is set, and the X is cleared.
                If Not lAktSavePos = -1 Then
                    If bSavePosOv Then
                        fSaveTime -= sSavePos(lAktSavePos).X
                    End If
                    sSavePos(lAktSavePos).X = 0
                End If
                ' Moves the last x position forward by 2 unless it is zero or within 1 of
                ' fGraphXmax, so a later restart does not begin at the same x.
                If Not fXOld = 0 And fXOld < fGraphXmax - 1 Then
                    fXOld += 2
                End If
                bStartGraphWithComm = True
            End If
            If cmdStart.Enabled Then
                cmdStart.Enabled = False
                cmdRecorder.Enabled = False
                lblScanRate.Text = ""
            End If
            ' The recorder is flagged for restart only when it was running and the loss was a
            ' timeout.
            If bTimeOut And bRecorderOn Then
                bStartRecWithComm = True
            End If
            If bRecorderOn Then
                RecorderStop()
            End If
            bSetInit = False
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Stops the graph only if it is running; nothing else changes.
    ''' </summary>
    Public Sub SetGraphStop()
        If bGrafikStart Then
            StartStop()
        End If
    End Sub


End Class
