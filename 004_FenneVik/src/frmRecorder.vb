' Runs five independent curve recorders in one form. Each recorder holds up to twenty parameter
' numbers, entered or dropped into a grid, plus a scan rate and a target file. The file is a text
' or binary .rec file or an SQLite .recdb database. RecorderStart checks the file size, writes a
' start mark (a header with the curve definitions) and then the first sample. RecorderSaveData
' appends one sample per call, and for ring recordings it jumps back to the start of the data
' area. RecorderStop writes an end mark with the total time. Settings come from the registry at
' load and go back on close, with curve lists kept per connected system name. The per-recorder
' arrays below are shared by all methods, indexed by recorder number, and the controls show the
' recorder picked by wRecTabIndex.
Imports System.Globalization
Imports C1.Win.C1FlexGrid
Imports System.Data.SQLite
Imports System.IO

Partial Friend Class frmRecorder
    Inherits HwParameters.BasicForm
    ''' <summary>
    ''' Curve definitions of one recorder, as parallel arrays indexed by curve slot. A slot whose
    ''' lNumber is 0 is empty and is skipped by every loop that builds sets, headers or data rows.
    ''' fParMin, fParMax, sFormat and lParIndex are read here but not set in this form.
    ''' </summary>
    Private Structure GraphStruct
        <VBFixedArray(kMaxRecGraph)> Dim lNumber() As Integer
        <VBFixedArray(kMaxRecGraph)> Dim sFormat() As String
        <VBFixedArray(kMaxRecGraph)> Dim lParIndex() As Integer
        <VBFixedArray(kMaxRecGraph)> Dim fGraphMin() As Double
        <VBFixedArray(kMaxRecGraph)> Dim fGraphMax() As Double
        <VBFixedArray(kMaxRecGraph)> Dim fParMin() As Double
        <VBFixedArray(kMaxRecGraph)> Dim fParMax() As Double
        <VBFixedArray(kMaxRecGraph)> Dim fValue() As Double
        <VBFixedArray(kMaxRecGraph)> Dim bHexValue() As Boolean

        ''' <summary>
        ''' Must run before any array is touched, because the VBFixedArray attribute does not
        ''' allocate. ReDim to kMaxRecGraph gives 21 elements, but all loops use slots 0 to
        ''' kMaxRecGraph - 1, so 20 are in use.
        ''' </summary>
        Public Sub Initialize()
            ReDim lNumber(kMaxRecGraph)
            ReDim sFormat(kMaxRecGraph)
            ReDim lParIndex(kMaxRecGraph)
            ReDim fGraphMin(kMaxRecGraph)
            ReDim fGraphMax(kMaxRecGraph)
            ReDim fParMin(kMaxRecGraph)
            ReDim fParMax(kMaxRecGraph)
            ReDim fValue(kMaxRecGraph)
            ReDim bHexValue(kMaxRecGraph)
        End Sub
    End Structure

    ''' <summary>
    ''' Arrays sized by kMaxRecorders have kMaxRecorders + 1 elements, and the loops run 0 To
    ''' kMaxRecorders. That gives five recorders, matching the one designer tab plus the four added
    ''' at load.
    ''' </summary>
    Const kMaxRecGraph As Short = 20
    Const kMaxRecorders As Short = 4

    ''' <summary>
    ''' One curve definition set per recorder. LoadIniParams fills it from the registry and the grid
    ''' editing code changes the slots of the selected recorder.
    ''' </summary>
    Dim sGraph(kMaxRecorders) As GraphStruct
    Dim sMySystemName As String = ""
    Dim bVersionChange As Boolean
    ''' <summary>
    ''' Recorder whose settings the controls currently show. Every option handler writes into the
    ''' arrays at this index, so it must be updated before ShowSelRec runs.
    ''' </summary>
    Dim wRecTabIndex As Short
    ''' <summary>
    ''' Set by ProcessTabKey to 1 (forward) or 2 (backward), and consumed and reset to 0 by
    ''' FlxGrd_Enter to choose the first or last grid cell.
    ''' </summary>
    Dim iTabOrder As Short = 0
    Dim lAktMsTimer(kMaxRecGraph) As Integer
    Dim lOldMsTimer(kMaxRecGraph) As Integer
    Dim lDeltaMsTimer(kMaxRecGraph) As Integer
    ''' <summary>
    ''' Elapsed-time source per recorder in milliseconds. It is reset to 0 on load and on version
    ''' change; RecorderSaveData turns the difference from fRecTimer into seconds.
    ''' </summary>
    Dim fMTimer(kMaxRecGraph) As Double
    ''' <summary>
    ''' lNewNumber and lNewIndex pass a parameter number and its curve slot to NewGraphNumber, which
    ''' takes no such arguments; both must be set before each call.
    ''' </summary>
    Dim lNewNumber As Integer
    Dim lNewIndex As Integer
    Dim bGraphEnd As Boolean
    Dim bSetInit(kMaxRecorders) As Boolean
    Dim bNewNumber As Boolean
    Dim sRecFile(kMaxRecorders) As Definitionen.FileDlgStruct
    Dim sDataBaseName(kMaxRecorders) As Definitionen.FileDlgStruct
    Dim lRecScanRate(kMaxRecorders) As Integer
    Dim lRecTimeBuffer(kMaxRecorders) As Integer
    Dim bRecorderOn(kMaxRecorders) As Boolean
    ''' <summary>
    ''' Seconds since the start mark, accumulated by RecorderSaveData. It is written as each
    ''' sample's time and compared against the ring buffer length.
    ''' </summary>
    Dim fRecorderTimer(kMaxRecorders) As Double
    ''' <summary>
    ''' Snapshot of fMTimer at the last sample, so that each sample adds only the time passed since
    ''' the previous one.
    ''' </summary>
    Dim fRecTimer(kMaxRecorders) As Double
    Dim wRecFileNumber(kMaxRecorders) As Short
    Dim wRecSeekPosIndex(kMaxRecorders) As Short
    Dim lRecorderSeekPosPreload(kMaxRecorders) As Integer
    Dim fRecTimerOffset(kMaxRecorders) As Double
    ''' <summary>
    ''' Set when a recorder is stopped because of a timeout, so that SetRecOn starts it again once
    ''' the connection is back online.
    ''' </summary>
    Dim bStartRecWithComm(kMaxRecorders) As Boolean
    ''' <summary>
    ''' Pending start or stop request per recorder. It is set by the start button, by error recovery
    ''' and by the auto-numbered file switch, and RecorderStartStop clears it before acting.
    ''' </summary>
    Dim bRecorderToggle(kMaxRecorders) As Boolean
    Dim wRecCount(kMaxRecorders) As Short
    Dim wRecorderSet(kMaxRecorders) As Short
    Dim bDataBasexists(kMaxRecorders) As Boolean
    Dim wRecorderNumber As Short
    ''' <summary>
    ''' File position of the first data byte after the [Data] line. A ring recording seeks back here
    ''' on each wrap, and the end mark measures offsets from it.
    ''' </summary>
    Dim lSeekPosRecStart(kMaxRecorders) As Integer
    ''' <summary>
    ''' Highest position holding valid data. After a wrap it only grows once the write position
    ''' passes it again, so older data beyond the current position is not counted as lost.
    ''' </summary>
    Dim lRecStopPos(kMaxRecorders) As Integer
    ''' <summary>
    ''' File position right after the last written sample.
    ''' </summary>
    Dim lRecActPos(kMaxRecorders) As Integer
    ''' <summary>
    ''' Position of the 12 blanks reserved under [RecordingStart], which RecorderSetEndMark
    ''' overwrites in place.
    ''' </summary>
    Dim lStartMarkPos(kMaxRecorders) As Integer
    ''' <summary>
    ''' True once a ring recording has wrapped at least once. It switches the end mark to read the
    ''' oldest surviving sample's time as the start time.
    ''' </summary>
    Dim bRingRecStart(kMaxRecorders) As Boolean
    Dim bBinRecActiv(kMaxRecorders) As Boolean
    ''' <summary>
    ''' Number of the current pass through the ring buffer, starting at 1. A wrap happens when
    ''' fRecorderTimer exceeds lRecTimeBuffer times this value.
    ''' </summary>
    Dim lRecCycleNum(kMaxRecorders) As Integer
    ''' <summary>
    ''' Longest allowed buffer in seconds for the selected scan rate and format, computed by
    ''' CheckMaxRecBuffer.
    ''' </summary>
    Dim lMaxRecBuffer(kMaxRecorders) As Integer
    Dim bAutoFileName(kMaxRecorders) As Boolean
    Dim bRingRec(kMaxRecorders) As Boolean
    Dim wBufferUnitIndex(kMaxRecorders) As Short
    Dim bFileEnd(kMaxRecorders) As Boolean
    Dim bRecError(kMaxRecorders) As Boolean
    ''' <summary>
    ''' sRecFileName keeps the base file name and wRecFileNo the next suffix number; GetNextRecName
    ''' derives the numbered names from both.
    ''' </summary>
    Dim sRecFileName(kMaxRecorders) As String
    Dim wRecFileNo(kMaxRecorders) As Short
    Dim sMaxRecBuffer As String = ""
    Dim lRingid As Integer
    Dim lRingidLast As Integer
    Dim bRingDataBase As Boolean
    ''' <summary>
    ''' Open database connection of a .recdb recording, alive from the start mark to the end mark
    ''' and set to Nothing after closing.
    ''' </summary>
    Dim sDB(kMaxRecorders) As SQLiteConnection
    ''' <summary>
    ''' Wall-clock start of a .recdb recording, truncated to milliseconds. Adding fRecorderTimer to
    ''' it gives each row's absolute time.
    ''' </summary>
    Dim datetimeTotal(kMaxRecorders) As DateTime
    ''' <summary>
    ''' Suffix of the RecordParams and RecordData tables used for the current .recdb recording; it
    ''' is passed to the table helpers at start, save and end.
    ''' </summary>
    Dim lDBIndex(kMaxRecorders) As Integer

#Region "Properties"
    ''' <summary>
    ''' Asks for confirmation before closing while any recorder is running; assigning a value has no
    ''' effect.
    ''' </summary>
    Public Overrides Property PromptBevoreCloseForm As Boolean
        Get
            Return bRecorderOn.FirstOrDefault(Function(x) x)
        End Get
        Set(value As Boolean)

        End Set
    End Property
#End Region

    ''' <summary>
    ''' Remembers the Tab direction before the base class moves focus, so that entering the grid by
    ''' Tab opens the editor at the matching end.
    ''' </summary>
    Protected Overrides Function ProcessTabKey(ByVal forward As Boolean) As Boolean
        If forward Then
            iTabOrder = 1
        Else
            iTabOrder = 2
        End If
        Return MyBase.ProcessTabKey(forward)
    End Function

    Private Sub thisForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = Definitionen.sHelpFile
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the communication set of one recorder: the set is cleared, fixed entry 3870 is
    ''' added first, then every non-empty curve number in slot order. The result of MakeSet is
    ''' returned.
    ''' </summary>
    Function MakeGraphSet(ByRef wIndex As Short) As Boolean
        ClearSet(wRecorderSet(wIndex), False)
        AddToSet(3870, wRecorderSet(wIndex))
        For i As Short = 0 To kMaxRecGraph - 1
            If sGraph(wIndex).lNumber(i) <> 0 Then
                AddToSet(sGraph(wIndex).lNumber(i), wRecorderSet(wIndex))
            End If
        Next i
        MakeGraphSet = MakeSet(wRecorderSet(wIndex))
    End Function

    ''' <summary>
    ''' Toggles the recorder given by the pending request; the flag is cleared first so that a
    ''' request raised inside Stop or Start (file switch, retry after browsing) survives.
    ''' </summary>
    Private Sub RecorderStartStop(ByRef wIndex As Short)
        bRecorderToggle(wIndex) = False
        If bRecorderOn(wIndex) Then
            RecorderStop(wIndex)
        Else
            RecorderStart(wIndex)
        End If
    End Sub

    ''' <summary>
    ''' Writes the end mark unless an error already aborted the recording. If the file reached its
    ''' size limit with automatic naming, it moves to the next numbered name and raises a new toggle
    ''' request. The recording then restarts in the new file, and the button keeps showing the
    ''' running state because the method returns early.
    ''' </summary>
    Private Sub RecorderStop(ByRef wIndex As Short)
        If Not bRecError(wIndex) Then
            RecorderSetEndMark(wIndex)
            If bFileEnd(wIndex) Then
                If GetNextRecName(wIndex) Then
                    bRecorderToggle(wIndex) = True
                    bRecorderOn(wIndex) = False
                    Exit Sub
                End If
            End If
        End If
        ' Regular stop: all run flags of this recorder are cleared, so a later start begins from a
        ' fresh file check.
        bRecorderOn(wIndex) = False
        bFileEnd(wIndex) = False
        bRecError(wIndex) = False
        ' The controls belong to the selected tab only, so a recorder stopped in the background
        ' leaves them alone.
        If wIndex = wRecTabIndex Then
            cmdRecorder.Text = sLanguage(11) 'start
            cmdRecorder.Image = ImageList1.Images.Item(1)
            FlxGrd.DropMode = DropModeEnum.Automatic
            SetRecOptionEnabled()
            GetRecorderFileInfo()
        End If
    End Sub

    ''' <summary>
    ''' Start order: size check, run flag, MainLoop, start mark, then an immediate first sample at
    ''' time 0. If the start mark fails, its handler has already cleared bRecorderOn and no sample
    ''' is written.
    ''' </summary>
    Private Sub RecorderStart(ByRef wIndex As Short)
        If CheckFileSize(wIndex) Then
            bRecorderOn(wIndex) = True
            bStartRecWithComm(wIndex) = False
            MainLoop()
            If RecorderSetStartMark(wIndex) Then
                If wIndex = wRecTabIndex Then
                    cmdRecorder.Image = ImageList1.Images.Item(0)
                    cmdRecorder.Text = sLanguage(10)
                    SetRecOptionEnabled()
                    FlxGrd.DropMode = DropModeEnum.None
                    Me.Refresh()
                End If
                ' The first sample is written right after the header, so the data block never
                ' starts empty and the ring end mark can read a start time.
                RecorderSaveData(wIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' bGrafikRecActive stays False during form load, so setting check states from stored values
    ''' does not write back. Automatic naming and ring recording exclude each other, so checking one
    ''' clears the other.
    ''' </summary>
    Private Sub chkAutoFileName_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAutoFileName.CheckStateChanged
        If bGrafikRecActive Then
            bAutoFileName(wRecTabIndex) = CBool(IIf(chkAutoFileName.CheckState = System.Windows.Forms.CheckState.Checked, True, False))
            If bAutoFileName(wRecTabIndex) Then
                chkRingRec.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of chkAutoFileName: a ring recording reuses one file, so automatic numbering is
    ''' switched off.
    ''' </summary>
    Private Sub chkRingRec_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRingRec.CheckStateChanged
        If bGrafikRecActive Then
            bRingRec(wRecTabIndex) = CBool(IIf(chkRingRec.CheckState = System.Windows.Forms.CheckState.Checked, True, False))
            If bRingRec(wRecTabIndex) Then
                chkAutoFileName.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
        End If
    End Sub

    ''' <summary>
    ''' The binary format changes the size per sample, so the buffer maximum is recomputed.
    ''' </summary>
    Private Sub chkBinRec_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBinRec.CheckStateChanged
        If bGrafikRecActive Then
            bBinRecActiv(wRecTabIndex) = CBool(IIf(chkBinRec.CheckState = System.Windows.Forms.CheckState.Checked, True, False))
            CheckMaxRecBuffer()
        End If
    End Sub

    ''' <summary>
    ''' Converts the shown number to seconds with the new unit and clamps it to lMaxRecBuffer.
    ''' Example: text 2 with hours (index 2) gives 7200. With a maximum of 3000, the buffer becomes
    ''' 3000, the box shows Int(3000 / 60) = 50 and the unit drops to minutes.
    ''' </summary>
    Private Sub cmbBufferUnit_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBufferUnit.SelectedIndexChanged
        If bGrafikRecActive Then
            Dim lNumeric As Integer
            lNumeric = CInt(txtRecTimeBuffer.Text)
            Select Case cmbBufferUnit.SelectedIndex
                Case 1
                    lNumeric *= 60
                Case 2
                    lNumeric *= 3600
                Case 3
                    lNumeric *= 86400
            End Select
            ' Assigning SelectedIndex inside this handler raises the event again. That second pass
            ' sees a value within the maximum and stops.
            If lNumeric > lMaxRecBuffer(wRecTabIndex) Then
                lRecTimeBuffer(wRecTabIndex) = lMaxRecBuffer(wRecTabIndex)
                If lRecTimeBuffer(wRecTabIndex) <= 60 And cmbBufferUnit.SelectedIndex > 0 Then
                    txtRecTimeBuffer.Text = Trim(lRecTimeBuffer(wRecTabIndex))
                    cmbBufferUnit.SelectedIndex = 0
                ElseIf lRecTimeBuffer(wRecTabIndex) <= 3600 And cmbBufferUnit.SelectedIndex > 1 Then
                    txtRecTimeBuffer.Text = Trim(Int(lRecTimeBuffer(wRecTabIndex) / 60))
                    cmbBufferUnit.SelectedIndex = 1
                ElseIf lRecTimeBuffer(wRecTabIndex) <= 86400 And cmbBufferUnit.SelectedIndex > 2 Then
                    txtRecTimeBuffer.Text = Trim(Int(lRecTimeBuffer(wRecTabIndex) / 3600))
                    cmbBufferUnit.SelectedIndex = 2
                End If
            Else
                lRecTimeBuffer(wRecTabIndex) = lNumeric
            End If
            wBufferUnitIndex(wRecTabIndex) = cmbBufferUnit.SelectedIndex
            CheckMaxRecBuffer()
        End If
    End Sub

    ''' <summary>
    ''' Writes the header of a new recording and prepares the timers; it returns False after any
    ''' exception. Database files get a RecordInfo row, one RecordParams row per used curve and a
    ''' RecordData table sized to the curve count. Text files get tagged blocks appended, and the
    ''' file is then reopened for binary read and write at the first data position.
    ''' </summary>
    Private Function RecorderSetStartMark(ByRef Index As Short) As Boolean
        Const tempfile As String = "Rec.tmp"
        Const lRecLen As Integer = 20
        Dim Number As Integer
        Dim Name As String
        Dim Unit As String
        Dim GraphMin As Double
        Dim GraphMax As Double
        Dim ParMin As Double
        Dim ParMax As Double
        Dim Format As String
        Dim sFileName As String
        Dim datetime As Date
        Dim sTemp As String
        Dim lTimeOffset As Integer
        Dim wFileNo As Short
        Dim dictcommand As New Dictionary(Of String, Object)
        Dim dictparams As New Dictionary(Of String, Object)

        Try
            ' Only the extension selects the storage, so renaming the target between start and
            ' stop would send the end mark down the wrong branch.
            If GetFileExtension(sRecFile(Index).sFileName) = ".recdb" Then
                Dim lStartMarkRecordData As Integer
                ' Opens or creates the database connection in sDB(Index) and prepares the params
                ' table whose suffix is lDBIndex(Index).
                CreateRecDBTableRecordParams(sRecFile(Index).sPath & sRecFile(Index).sFileName, lDBIndex(Index), sDB(Index), True)

                ' These SQLite settings speed up the per-sample inserts: no sync to disk after
                ' each write, the rollback journal in memory, and a cache of about 128000 KiB
                ' given as a negative size.
                Using cmd As SQLiteCommand = sDB(Index).CreateCommand()
                    cmd.CommandText = "PRAGMA synchronous = OFF;"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "PRAGMA journal_mode = MEMORY;"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "PRAGMA cache_size = -128000;"
                    cmd.ExecuteNonQuery()
                End Using

                ' TotalTime starts at 0 and is updated in RecorderSetEndMark; the comment is taken
                ' from the description box when recording starts.
                dictcommand.Add("@RecordingTime", GetInvariantTimeString(DateTime.Now))
                dictcommand.Add("@XAxis", 1)
                dictcommand.Add("@DisplayStart", 0)
                dictcommand.Add("@SoftwareVersion", sProperties.sSoftwareVersionName)
                dictcommand.Add("@System", sProperties.sSystemName)
                dictcommand.Add("@ParFile", Path.GetFileNameWithoutExtension(sOpenConfigFile))
                dictcommand.Add("@Comment", txtDescription.Text)
                dictcommand.Add("@TotalTime", 0)
                InsertInTable(DatabaseTable.RecordInfo, dictcommand, sDB(Index))

                ' Counts the non-empty slots in the same order RecorderSaveData uses, so the
                ' column count of RecordData matches the values appended per row.
                lStartMarkRecordData = 0
                For i As Short = 0 To kMaxRecGraph - 1
                    If sGraph(Index).lNumber(i) <> 0 Then
                        With sParams(sGraph(Index).lParIndex(i))
                            lStartMarkRecordData += 1
                            Dim dictparamstest As New Dictionary(Of String, Object)
                            dictparamstest.Add("@ParNumber", .lNumber)
                            dictparamstest.Add("@ParName", .sOriginalName)
                            dictparamstest.Add("@Unit", .sUnit)
                            dictparamstest.Add("@GraphMin", sGraph(Index).fGraphMin(i))
                            dictparamstest.Add("@GraphMax", sGraph(Index).fGraphMax(i))
                            dictparamstest.Add("@ParMin", sGraph(Index).fParMin(i))
                            dictparamstest.Add("@ParMax", sGraph(Index).fParMax(i))
                            dictparamstest.Add("@Format", sGraph(Index).sFormat(i))
                            dictparamstest.Add("@Selected", 1)
                            dictparamstest.Add("@Visible", 1)

                            dictparams = dictparamstest

                            InsertInTable(DatabaseTable.RecordParams & lDBIndex(Index).ToString, dictparams, sDB(Index))

                        End With
                    End If
                Next i

                ' The data table is created only after the params rows, with lStartMarkRecordData
                ' value columns.
                CreateRecDBTableRecordData(lDBIndex(Index), lStartMarkRecordData, sDB(Index), 0)

                fRecorderTimer(Index) = 0.0
                ' Resetting fRecTimer to the current fMTimer makes the first RecorderSaveData call
                ' add zero seconds.
                fRecTimer(Index) = fMTimer(Index)
                ' Formatting and parsing the time back drops sub-millisecond ticks; the round trip
                ' goes through the current culture's date parsing.
                datetimeTotal(Index) = CDate(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff"))

                RecorderSetStartMark = True
            Else
                ' Each new text recording starts unwrapped in cycle 1, and the shared ring markers
                ' for the database are reset.
                bRingRecStart(Index) = False
                bRingDataBase = False
                lRecCycleNum(Index) = 1
                lRingidLast = 0
                wRecFileNumber(Index) = FreeFile()
                ' Append mode adds the new recording after any earlier ones in the same file; the
                ' Seek to LOF + 1 places the pointer at the end, since file positions are
                ' one-based.
                FileOpen(wRecFileNumber(Index), sRecFile(Index).sPath & sRecFile(Index).sFileName, OpenMode.Append, OpenAccess.Default, OpenShare.Default, -1)
                Seek(wRecFileNumber(Index), LOF(wRecFileNumber(Index)) + 1)
                fRecorderTimer(Index) = 0.0
                fRecTimer(Index) = fMTimer(Index)
                ' Zeitraum Anfang
                If bBinRecActiv(Index) Then
                    PrintLine(wRecFileNumber(Index), "[RecordingTimeBinary]")
                Else
                    PrintLine(wRecFileNumber(Index), "[RecordingTime]")
                End If
                PrintLine(wRecFileNumber(Index), Now.ToString("#yyyy-MM-dd#, #HH:mm:ss#"))
                ' Comment
                PrintLine(wRecFileNumber(Index), "[Comment]")
                PrintLine(wRecFileNumber(Index), txtDescription.Text)
                ' Message über Aufzeichnungsstart
                PrintLine(wRecFileNumber(Index), "[RecordingStart]")
                ' The position is taken before the 12 blanks are printed, so the end mark can
                ' later overwrite exactly those blanks with a number.
                lStartMarkPos(Index) = Seek(wRecFileNumber(Index))
                PrintLine(wRecFileNumber(Index), Space(12))
                ' Curve Definitions
                PrintLine(wRecFileNumber(Index), "[Parameter]")
                For i As Short = 0 To kMaxRecGraph - 1
                    If sGraph(Index).lNumber(i) <> 0 Then
                        With sParams(sGraph(Index).lParIndex(i))
                            ' WriteLine writes the fields comma separated with strings in quotes,
                            ' one line per used curve, in slot order.
                            WriteLine(wRecFileNumber(Index), .lNumber, .sOriginalName, .sUnit, sGraph(Index).fGraphMin(i), sGraph(Index).fGraphMax(i), _
                                        sGraph(Index).fParMin(i), sGraph(Index).fParMax(i), sGraph(Index).sFormat(i))
                        End With
                    End If
                Next i
                ' Daten
                PrintLine(wRecFileNumber(Index), "[Data]")
                ' The position after the [Data] line is both the current write position and the
                ' ring restart point.
                lRecActPos(Index) = Seek(wRecFileNumber(Index))
                lSeekPosRecStart(Index) = lRecActPos(Index)
                ' The header was written in Append mode; closing and reopening in Binary read and
                ' write mode allows seeking back into the data, which ring recording and the end
                ' mark need.
                FileClose(wRecFileNumber(Index))
                ' File für  Datenaufzeichnung wieder öffnen
                FileOpen(wRecFileNumber(Index), sRecFile(Index).sPath & sRecFile(Index).sFileName, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.Default, -1)
                Seek(wRecFileNumber(Index), lRecActPos(Index))
                RecorderSetStartMark = True
            End If
        Catch ex As System.Exception
            ' On failure the open file or connection is released and the recorder is marked off
            ' with file number 0, so no sample goes to a stale handle.
            MessageBox.Show(ex.ToString)
            bRecorderToggle(Index) = False
            If GetFileExtension(sRecFile(Index).sFileName) <> ".recdb" Then
                FileClose(wRecFileNumber(Index))
            ElseIf sDB(Index) IsNot Nothing Then
                sDB(Index).Close()
                sDB(Index) = Nothing
            End If
            bRecorderOn(Index) = False
            wRecFileNumber(Index) = 0
            RecorderSetStartMark = False
            ' Error 55 is the runtime error for a file that is already open. The user may then
            ' choose another file; if a name results, a new toggle request retries the start with
            ' it.
            If Err.Number = 55 Then
                If NORROLIXMsgBox(Replace(sLanguage(1074), "xxx", sRecFile(Index).sFileName) & vbCrLf & _
                            sLanguage(1076), vbOKCancel Or vbExclamation, sLanguage(40), -1) = vbOK Then
                    cmdRecBrowse_Click(cmdRecBrowse, New System.EventArgs)
                    If lblRecFileName.Text <> "" Then ' weil Cancel auch als MyClass_Click reinkommt
                        bRecorderToggle(Index) = True
                    End If
                End If
            End If
        End Try
    End Function

    ''' <summary>
    ''' Finishes a recording. For a wrapped ring it first reads the time of the oldest surviving
    ''' sample. Database files get TotalTime and an index before the connection closes. Text and
    ''' binary files are truncated to the valid data, the reserved start mark is filled in, and a
    ''' total time block is appended. Any exception is only shown.
    ''' </summary>
    Private Sub RecorderSetEndMark(ByRef Index As Short)
        Const tempfile As String = "Rec.tmp"
        Dim tempfilenumber As Short
        Dim sTempfil As String = ""
        Dim sTotalTime As String = ""
        Dim dStartTime As Double
        Dim sStartTime As String = Space(20)
        Dim sTemp As String = ""
        Dim vArray As Object

        Try
            ' After a wrap, the next record at the current position is the oldest kept sample. If
            ' the write position sits at the file end, the oldest sample is at the data start.
            ' Binary files store the time as a Double; text files read 20 characters, which covers
            ' the first padded field.
            If bRingRecStart(Index) Then
                If lRecActPos(Index) < LOF(wRecFileNumber(Index)) + 1 Then
                    If bBinRecActiv(Index) Then
                        FileGet(wRecFileNumber(Index), dStartTime)
                    Else
                        FileGet(wRecFileNumber(Index), sStartTime, -1, False)
                        vArray = Split(sStartTime, vbTab)
                        If TestNumeric(vArray(0)) Then
                            dStartTime = CDbl(Trim(vArray(0)))
                        End If
                    End If
                Else
                    Seek(wRecFileNumber(Index), lSeekPosRecStart(Index))
                    If bBinRecActiv(Index) Then
                        FileGet(wRecFileNumber(Index), dStartTime)
                    Else
                        FileGet(wRecFileNumber(Index), sStartTime, -1, False)
                        vArray = Split(sStartTime, vbTab)
                        If TestNumeric(vArray(0)) Then
                            dStartTime = CDbl(Trim(vArray(0)))
                        End If
                    End If
                End If
            End If
            ' For a wrapped recording the total time is the span from the oldest kept sample, not
            ' from the start; for example 600.000 minus 420.250 gives 179.750.
            If GetFileExtension(sRecFile(Index).sFileName) = ".recdb" Then
                Dim dTotalTime As Double

                If bRingRecStart(Index) Then
                    dTotalTime = fRecorderTimer(Index) - dStartTime
                Else
                    dTotalTime = fRecorderTimer(Index)
                End If

                ' Stored as text with three decimals in invariant format, and only in the
                ' RecordInfo row whose id is lDBIndex.
                UpdateTable(DatabaseTable.RecordInfo, {("@TotalTime", CObj(Math.Round(dTotalTime, 3).ToString(CultureInfo.InvariantCulture)))},
                            sDB(Index), String.Format("update {0} set TotalTime=@TotalTime  where id=", DatabaseTable.RecordInfo) & lDBIndex(Index).ToString)
                ' The index is built once after all inserts rather than kept up during recording.
                CreateRecDBIndex(lDBIndex(Index), sDB(Index))

                ' The connection closes here, so any sample written after the stop would find sDB
                ' set to Nothing.
                sDB(Index).Close()
                sDB(Index) = Nothing


            Else
                ' Positions the pointer at the last write before the file is checked for data
                ' beyond the valid end.
                Seek(wRecFileNumber(Index), lRecActPos(Index))
                ' Bytes after lRecStopPos can remain from an earlier, longer recording or ring
                ' pass. FileContentCopy is given the range 1 to lRecStopPos and a temp file in the
                ' same folder, and that file then replaces the original through Kill and Rename
                ' before the file is reopened.
                If lRecStopPos(Index) < LOF(wRecFileNumber(Index)) + 1 Then
                    FileClose(wRecFileNumber(Index))
                    wRecFileNumber(Index) = FreeFile()
                    FileOpen(wRecFileNumber(Index), sRecFile(Index).sPath & sRecFile(Index).sFileName, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.Default, -1)
                    sTempfil = GetTempFile(sRecFile(Index).sPath)
                    tempfilenumber = FreeFile()
                    FileOpen(tempfilenumber, sTempfil, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.Default, -1)
                    FileContentCopy(1, lRecStopPos(Index), tempfilenumber, wRecFileNumber(Index))
                    FileClose(tempfilenumber)
                    FileClose(wRecFileNumber(Index))
                    Kill(sRecFile(Index).sPath & sRecFile(Index).sFileName)
                    Rename(sTempfil, sRecFile(Index).sPath & sRecFile(Index).sFileName)
                    wRecFileNumber(Index) = FreeFile()
                    FileOpen(wRecFileNumber(Index), sRecFile(Index).sPath & sRecFile(Index).sFileName, OpenMode.Binary, OpenAccess.ReadWrite, OpenShare.Default, -1)
                End If
                ' The value placed in the reserved blanks is the byte offset from the data start
                ' to the wrap point when the ring wrapped inside the file, otherwise 0. Example:
                ' data start 1200 and write position 5200 give "4000".
                If bRingRecStart(Index) And lRecActPos(Index) < LOF(wRecFileNumber(Index)) + 1 Then
                    sTotalTime = CStr(lRecActPos(Index) - lSeekPosRecStart(Index))
                Else
                    sTotalTime = CStr(0)
                End If
                ' FilePut with False writes the bare characters at lStartMarkPos; the text fits
                ' the 12 blanks as long as it has at most 12 digits.
                FilePut(wRecFileNumber(Index), sTotalTime, lStartMarkPos(Index), False)
                FileClose(wRecFileNumber(Index))
                ' Datei für Meldungen offen lassen
                FileOpen(wRecFileNumber(Index), sRecFile(Index).sPath & sRecFile(Index).sFileName, OpenMode.Append, OpenAccess.Default, OpenShare.Default, -1)
                ' The end block goes after the valid data. Binary data ends without a line break,
                ' so an empty line comes first to put the tag on its own line.
                Seek(wRecFileNumber(Index), lRecStopPos(Index))
                ' Meldung über Aufzeichungsende
                If bBinRecActiv(Index) Then
                    PrintLine(wRecFileNumber(Index), "")
                End If
                If bBinRecActiv(Index) Then
                    PrintLine(wRecFileNumber(Index), "[TotalTimeBinary]")
                Else
                    PrintLine(wRecFileNumber(Index), "[TotalTime]")
                End If
                If bRingRecStart(Index) Then
                    PrintLine(wRecFileNumber(Index), Format(fRecorderTimer(Index) - dStartTime, "0.000"))
                Else
                    PrintLine(wRecFileNumber(Index), Format(fRecorderTimer(Index), "0.000"))
                End If
                PrintLine(wRecFileNumber(Index))
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' Closes the text or binary file even after an exception; database files were closed
            ' in the try block.
            If GetFileExtension(sRecFile(Index).sFileName) <> ".recdb" Then
                FileClose(wRecFileNumber(Index))
            End If
        End Try

    End Sub


    ''' <summary>
    ''' Writes one sample for one recorder and advances its clock. Database files get one INSERT per
    ''' call with invariant number formats. Text and binary files handle the ring wrap, then the
    ''' file size limit, and only then write the time and values. The write position and the valid
    ''' end are updated after each write.
    ''' </summary>
    Sub RecorderSaveData(ByRef Index As Short)
        Dim sTemp As String = ""
        Dim wFileNo As Short
        Dim dTemp As Double
        Dim lPos As Integer
        Dim sFileName As String
        Dim stringbuilder As System.Text.StringBuilder

        sFileName = IO.Path.Combine(sRecFile(Index).sPath, sRecFile(Index).sFileName)
        ' fMTimer counts milliseconds and fRecorderTimer seconds. Example: fRecTimer 12000 and
        ' fMTimer 12500 add 0.5 s.
        fRecorderTimer(Index) = fRecorderTimer(Index) + (fMTimer(Index) - fRecTimer(Index)) / 1000
        fRecTimer(Index) = fMTimer(Index)
        If GetFileExtension(sRecFile(Index).sFileName) = ".recdb" Then
            stringbuilder = New System.Text.StringBuilder()
            With stringbuilder
                .Append(fRecorderTimer(Index).ToString("F03", CultureInfo.InvariantCulture))
                .Append("','")
                .Append((datetimeTotal(Index).AddSeconds(fRecorderTimer(Index)).ToOADate.ToString(CultureInfo.InvariantCulture)))
                .Append("'")
                Dim lNumberOfRecordData As Integer = 0
                For i As Short = 0 To kMaxRecGraph - 1
                    If sGraph(Index).lNumber(i) <> 0 Then
                        .Append(",'" & sGraph(Index).fValue(i).ToString(CultureInfo.InvariantCulture) & "'")
                        lNumberOfRecordData += 1
                    End If
                Next i
                .Append(")")
                ' The tail starts with the bare time followed by ',' and ends with ')', so it
                ' relies on the prefix from CreateFirstPartCommand to open the value list and the
                ' first quote for lNumberOfRecordData values.
                .Insert(0, CreateFirstPartCommand(DatabaseTable.RecordData, lDBIndex(Index), lNumberOfRecordData, 0))
                RunDBCommand(stringbuilder.ToString, sDB(Index))
            End With

        Else
            ' Time-based wrap. With a 60 s buffer the first jump back happens once the clock
            ' passes 60 s (cycle 1), the next after 120 s, and so on. lRecStopPos keeps the
            ' furthest point written before the jump.
            If bRingRec(Index) Then
                If (lRecTimeBuffer(Index) * lRecCycleNum(Index) < fRecorderTimer(Index)) Then
                    lRecStopPos(Index) = Seek(wRecFileNumber(Index))
                    Seek(wRecFileNumber(Index), lSeekPosRecStart(Index))
                    bRingRecStart(Index) = True
                    lRecCycleNum(Index) = lRecCycleNum(Index) + 1
                End If
            End If
            ' Size-based limit. A ring recording wraps instead of stopping. Otherwise a stop is
            ' requested, and with automatic naming bFileEnd makes RecorderStop continue in the
            ' next numbered file. No sample is written in this call.
            If CheckFileEnd(Index) Then
                If bRingRec(Index) Then
                    lRecStopPos(Index) = Seek(wRecFileNumber(Index))
                    Seek(wRecFileNumber(Index), lSeekPosRecStart(Index))
                    bRingRecStart(Index) = True
                    lRecCycleNum(Index) = lRecCycleNum(Index) + 1
                Else
                    If bAutoFileName(Index) Then ' wenn acd16bit Dateiname automatisch erweitert wird
                        bFileEnd(Index) = True
                    End If
                    bRecorderToggle(Index) = True
                End If
            Else
                ' The time is rounded to 3 decimals before it is written. Binary files get an
                ' 8-byte Double, text files the string in the current culture's number format.
                ' A ring recording pads each text line to 20 characters a field, as the time graph
                ' writes it, so all lines have one length and a wrap overwrites whole lines.
                ' With False, FilePut writes no length prefix.
                sTemp = Format(fRecorderTimer(Index), "0.000")
                dTemp = CDbl(sTemp)
                If bBinRecActiv(Index) Then
                    FilePut(wRecFileNumber(Index), dTemp)
                    RecorderPutValues(Index)
                Else
                    sTemp = sTemp & RecorderValuesText(Index)
                    If bRingRec(Index) Then sTemp = sTemp.PadRight(20 * Split(sTemp, vbTab).Length)
                    FilePut(wRecFileNumber(Index), sTemp & vbNewLine, -1, False)
                End If
                ' Before the first wrap the valid end follows each write; after a wrap it moves
                ' only when writing goes past the old end.
                lRecActPos(Index) = Seek(wRecFileNumber(Index))
                If bRingRecStart(Index) = False Or lRecActPos(Index) > lRecStopPos(Index) Then
                    lRecStopPos(Index) = lRecActPos(Index)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Stops every running recorder when the connection goes away. On a timeout the recorder is
    ''' flagged so that SetRecOn restarts it later. bSetInit is cleared for all recorders so the
    ''' sets are rebuilt.
    ''' </summary>
    Sub SetGraphOffline()
        Dim i As Short
        For i = 0 To kMaxRecorders
            If bRecorderOn(i) Then
                If bTimeOut Then
                    bStartRecWithComm(i) = True
                End If
                RecorderStop(i)
            End If
            bSetInit(i) = False
        Next i
    End Sub

    ''' <summary>
    ''' Closing is only requested here through bGraphEnd; the form itself is not closed in this
    ''' handler.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
        bGraphEnd = True
    End Sub

    Private Sub frmRecorder_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' Reserves one set number per recorder and adds four tab pages named "Recorder 2" to "Recorder
    ''' 5" beside the designer's first page. It then loads the settings and shows recorder 0.
    ''' bGrafikRecActive is set last, so option events raised during setup do not overwrite loaded
    ''' values.
    ''' </summary>
    Private Sub frmRecorder_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Dim i As Short

        Try
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            Me.Tag = kRecorder
            For i = 0 To kMaxRecorders
                wRecorderSet(i) = GetNewSetNumber()
            Next i
            For i = 1 To kMaxRecorders
                tabRec.TabPages.Add(New C1.Win.C1Command.C1DockingTabPage)
                tabRec.TabPages(i).Text = "Recorder " & i + 1
            Next i
            txtDescription.MaxLength = 400
            InitSevList()
            LoadRecIni()
            wRecTabIndex = 0
            ShowSelRec()
            SetLanguageText()
            bGrafikRecActive = True
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Lays out a 6 by 11 grid. Row 0 is a 1-pixel spacer, columns 1 and 4 take parameter numbers
    ''' and columns 2 and 5 show names, with column 3 as a separator. Rows 1 to 10 hold curve slots
    ''' 0 to 9 on the left and 10 to 19 on the right.
    ''' </summary>
    Private Sub InitSevList()
        With FlxGrd
            .BeginUpdate()
            .Cols.Count = 6
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .ScrollBars = ScrollBars.None
            .Rows.Count = 11
            For Each r As Row In .Rows
                If r.Index = 0 Then
                    r.HeightDisplay = 1
                Else
                    r.HeightDisplay = 19
                End If
            Next
            .ScrollBars = ScrollBars.None
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WithFocus
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
            .EditOptions = .EditOptions And Not CType(32, C1.Win.C1FlexGrid.EditFlags)
            ' With eleven rows of 19 pixels the grid height is 209, which shows all rows without
            ' scrollbars.
            .Height = .Rows.Count * 19
            .Cols(0).Name = "Empty_0"
            .Cols(1).Name = "Number"
            .Cols(2).Name = "Name"
            .Cols(3).Name = "Empty"
            .Cols(4).Name = "Number_2"
            .Cols(5).Name = "Name_2"
            .Cols("Empty_0").Width = 1
            .Cols("Number").Width = 55
            .Cols("Number_2").Width = 55
            .Cols("Empty").Width = 4
            .Cols("Name").Width = 140
            .Cols("Name_2").Width = 140
            .Cols("Number").DataType = GetType(System.UInt32)
            .Cols("Number_2").DataType = GetType(System.UInt32)
            .Cols("Name").DataType = GetType(System.String)
            .Cols("Name_2").DataType = GetType(System.String)
            .HighLight = HighLightEnum.Never
            .Cols("Number").AllowEditing = True
            .Cols("Number_2").AllowEditing = True
            .Cols("Name").AllowEditing = False
            .Cols("Name_2").AllowEditing = False
            .Styles.Normal.Border.Width = 1
            .Styles.Normal.Border.Color = Color.Black
            .Styles.Normal.Border.Direction = BorderDirEnum.Both
            .Styles.Fixed.Border.Width = 1
            .Styles.Fixed.Border.Color = Color.Black
            .Styles.Fixed.Border.Direction = BorderDirEnum.Both
            .Cols("Name").Style = .Styles.Fixed
            .Cols("Name_2").Style = .Styles.Fixed
            .Cols("Empty").Style = .Styles.Fixed

            Dim styOne As CellStyle
            styOne = .Styles.Add("EmpyCol")
            styOne.Border.Color = Color.Black
            styOne.Border.Direction = BorderDirEnum.Vertical
            .Cols(3).Style = styOne

            .Styles.EmptyArea.BackColor = System.Drawing.SystemColors.Control
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .EndUpdate()
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Reacts to connection events. A new system name saves the curve lists under the old name
    ''' before switching, because SaveIniParams builds its registry path from sMySystemName.
    ''' bVersionChange then defers CheckParamSets until the parameters of the new version are
    ''' loaded.
    ''' </summary>
    Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Select Case eStatus
            Case eCommStatus.eVersionChange
                bVersionChange = False
                If sProperties.bBootloader Then
                    Me.Close()
                Else
                    If sMySystemName <> sProperties.sSystemName Then
                        SaveIniParams()
                        sMySystemName = sProperties.sSystemName
                        LoadIniParams()
                        bVersionChange = True
                    End If
                    bGraphEnd = False
                    bNewNumber = False
                    For i As Short = 0 To kMaxRecorders
                        bSetInit(i) = False
                        fMTimer(i) = 0.0#
                        bStartRecWithComm(i) = False
                    Next i
                    wRecTabIndex = 0
                    tabRec.SelectedIndex = wRecTabIndex
                    ShowSelRec()
                End If
            ' Runs only once after a version change that loaded new curve lists.
            Case eCommStatus.eVersionChangeParamsLoaded
                If bVersionChange Then
                    bVersionChange = False
                    CheckParamSets(wRecTabIndex)
                End If
            ' Going offline disables the start button and calls MainLoop.
            Case eCommStatus.eChangeToOffline
                cmdRecorder.Enabled = False
                MainLoop()
            Case eCommStatus.eChangeToOnline, eCommStatus.eParamsChanged
                CheckParamSets(wRecTabIndex)
        End Select
    End Sub

    ''' <summary>
    ''' Sets the captions from the language table and the button text from the run state of the
    ''' selected recorder. Refilling cmbBufferUnit drops its selection, so it is restored from
    ''' wBufferUnitIndex.
    ''' </summary>
    Sub SetLanguageText()
        Dim Style As FontStyle = FontStyle.Regular

        SetFormFont(Me, "")

        Me.Text = sLanguage(176)
        If bRecorderOn(wRecTabIndex) Then
            cmdRecorder.Text = sLanguage(10) 'stop
        Else
            cmdRecorder.Text = sLanguage(11) 'start
        End If
        cmdClose.Text = sLanguage(168) 'close
        cmdRecBrowse.Text = sLanguage(162) 'browse
        Style = GetFontStyle(True, sDesktopFont.bItalic, False, False)
        cmdRecorder.Font = New System.Drawing.Font(cmdRecorder.Font.Name, cmdRecorder.Font.Size, Style, System.Drawing.GraphicsUnit.Point, cmdRecorder.Font.GdiCharSet)
        ' frames
        lblCurves.Text = sLanguage(179) 'Anzahl der Aufzeichnungen
        lblRecScanRate.Text = sLanguage(180) 'Scan Rate
        lblMaxRecTime.Text = sLanguage(1075) 'Aufzeichnungsumfang:
        fraComment.Text = sLanguage(58) 'Beschreibung
        fraOptions.Text = sLanguage(760) 'Einstellungen
        fraParams.Text = sLanguage(782) 'Parameter
        fraFile.Text = sLanguage(28) 'Datei
        chkBinRec.Text = sLanguage(1148) '"Verschlüsselte Aufzeichnung (platzsparend, nicht editierbar)"
        chkAutoFileName.Text = sLanguage(1155) '"Recorder-Datei nummer automatisch erweitern"
        chkRingRec.Text = sLanguage(1149) '"Ringpuffer activ (nur Max. 4 Stunden Aufzeichnung möglich)"
        lblRecTimeLimit.Text = "(" & sLanguage(370) & " " & sMaxRecBuffer & ")" 'Max.
        With cmbBufferUnit
            .Items.Clear()
            .Items.Add(sLanguage(1151)) 'Sekunde(n)
            .Items.Add(sLanguage(1152)) 'Minute(n)
            .Items.Add(sLanguage(1153)) 'Stunde(n)
            .Items.Add(sLanguage(1154)) 'Tag(e)
            .SelectedIndex = wBufferUnitIndex(wRecTabIndex)
        End With
        Style = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
        FlxGrd.Font = New System.Drawing.Font(sDesktopFont.sName, sDesktopFont.wSize, Style, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)

    End Sub

    ''' <summary>
    ''' Asks only once, at the first running recorder found. No cancels the close and keeps the
    ''' recorder form active. Yes sets bGraphEnd and FormClosed then stops the recorders.
    ''' bCloseCanceling reports the outcome in all cases.
    ''' </summary>
    Private Sub frmRecorder_FormClosing(ByVal eventSender As Object, ByVal eventArgs As FormClosingEventArgs) Handles Me.FormClosing
        Try
            eventArgs.Cancel = False
            For i As Short = 0 To kMaxRecorders
                If bRecorderOn(i) Then
                    If NORROLIXMsgBox(sLanguage(1096), vbExclamation Or vbYesNo, Me.Text, -1) = vbNo Then
                        eventArgs.Cancel = True
                        bGrafikRecActive = True
                        bGraphEnd = False
                    Else
                        bGraphEnd = True
                    End If
                    Exit For
                End If
            Next i
        Finally
            bCloseCanceling = eventArgs.Cancel
        End Try
    End Sub

    ''' <summary>
    ''' Ends every running recording with a proper end mark and releases the sets while online. It
    ''' saves the settings and clears the high-speed and active flags.
    ''' </summary>
    Private Sub frmRecorder_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        Dim i As Short
        For i = 0 To kMaxRecorders
            If bRecorderOn(i) Then
                RecorderStop(i)
            End If
            If bOnline Then
                ClearSet(wRecorderSet(i), True)
            End If
        Next i
        SaveRecIni()
        bRecorderHighSpeed = False
        bGrafikRecActive = False
    End Sub

    ''' <summary>
    ''' Takes dropped text as one parameter number per line and fills consecutive curve slots from
    ''' the drop point. It stops at the first non-numeric line or after slot 19. Example: "12",
    ''' "15", "x" dropped on row 3 of the right column fill slots 12 and 13.
    ''' </summary>
    Private Sub FlxGrd_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxGrd.DragDrop
        Dim Flx As C1FlexGrid = CType(sender, C1FlexGrid)

        Dim Point As Point = Flx.PointToClient(New Point(e.X, e.Y))
        Dim row As Integer = Flx.HitTest(Point.X, Point.Y).Row
        ' Any hit past column 2 counts as the right half. The column number only selects the slot
        ' offset: left gives row - 1, right gives row + 9.
        Dim col As Integer = CInt(IIf(Flx.HitTest(Point.X, Point.Y).Column > 2, 4, 2))
        Dim sDropText As String
        Dim i As Integer
        Dim nextrow As Integer
        If row <= 1 Then
            row = 1
        End If
        sDropText = CStr(e.Data.GetData(DataFormats.Text, True))
        Dim sLines() As String = Split(sDropText, vbCrLf)

        If col = 2 Then
            row -= 1
        End If
        If col = 4 Then
            row += 9
        End If
        i = 0
        For nextrow = row To 19
            If i > sLines.GetUpperBound(0) Then Exit For
            If IsNumeric(sLines(i)) Then
                lNewNumber = CInt(sLines(i))
                lNewIndex = nextrow
                NewGraphNumber(False)
                i += 1
            Else
                Exit For
            End If
        Next nextrow
        CheckAllTxt()
    End Sub

    ''' <summary>
    ''' Treats leaving an edit like Enter, so a typed number is applied even when the user clicks
    ''' elsewhere.
    ''' </summary>
    Private Sub Flxgrd_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles FlxGrd.ValidateEdit
        Dim Flx As C1FlexGrid = CType(sender, C1FlexGrid)

        FlxGrd_KeyDownEdit(FlxGrd, New KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Enter)))
        bFlxGrdOut = True
    End Sub

    ''' <summary>
    ''' The start button is enabled only online and only when at least one name cell shows text.
    ''' Grid rows 1 to 10 of column 2 cover slots 0 to 9 and column 5 covers slots 10 to 19.
    ''' </summary>
    Private Sub CheckAllTxt()
        Dim sTemp As String
        Dim iRow As Short
        Dim i As Short

        If bOnline Then
            For i = 0 To 19
                If i <= 9 Then
                    sTemp = CStr(FlxGrd(i + 1, 2))
                Else
                    sTemp = CStr(FlxGrd(i + 1 - 10, 5))
                End If
                If sTemp <> "" Then
                    cmdRecorder.Enabled = True
                    Exit Sub
                End If
            Next i
        End If
        cmdRecorder.Enabled = False
    End Sub


    ''' <summary>
    ''' Reads the per-recorder options from the "CurveRec" registry section, then the curve lists
    ''' for the current system. Defaults: the file name is "recorderN.rec" in the application data
    ''' "Record Sets" folder, binary and ring off, automatic naming on, and a time buffer of at
    ''' least 5 s.
    ''' </summary>
    Sub LoadRecIni()
        Dim sSection As String = ""
        Dim sRecFileName As String = ""
        Dim i As Short
        bGraphEnd = False
        bNewNumber = False
        For i = 0 To kMaxRecorders
            bSetInit(i) = False
            fMTimer(i) = 0.0#
            bStartRecWithComm(i) = False
            Me.sRecFileName(i) = sRecFile(i).sFileName
            wRecFileNo(i) = 1
        Next i

        sMySystemName = sProperties.sSystemName
        sSection = "CurveRec"
        IniLoadPos(Me, sSection)

        For i = 0 To kMaxRecorders
            ' The stored value is a full path; a path without a file name falls back to the
            ' default name but keeps the stored folder.
            sRecFileName = GetRegistry(sSection, "File " & i, "empty")
            If sRecFileName = "empty" Then
                sRecFile(i).sFileName = "recorder" & i + 1 & ".rec"
                sRecFile(i).sPath = sApplicationDataPath & "\Record Sets\" ' hier erstmalsnach \CurveRec suchen
            Else
                sRecFile(i).sFileName = GetFilename(sRecFileName)
                If sRecFile(i).sFileName = "" Then
                    sRecFile(i).sFileName = "recorder" & i + 1 & ".rec"
                End If
                sRecFile(i).sPath = GetPath(sRecFileName)
            End If
            Me.sRecFileName(i) = sRecFile(i).sFileName
            lRecScanRate(i) = GetRegistry(sSection, ("RecScanRate" & i), 0)
            ' The scan rate is passed to ValueRangeChecking with the range 1 to 10000.
            ValueRangeChecking(lRecScanRate(i), 1, 10000, Nothing, Nothing)

            lRecTimeBuffer(i) = GetRegistry(sSection, ("RecTimeBuffer" & i), 5)
            If lRecTimeBuffer(i) < 5 Then
                lRecTimeBuffer(i) = 5
            End If
            bBinRecActiv(i) = CBool(GetRegistry(sSection, ("Compression" & i), False))
            bRingRec(i) = CBool(GetRegistry(sSection, ("Ringaufzeichnung" & i), False))
            bAutoFileName(i) = CBool(GetRegistry(sSection, ("AutoFileName" & i), True))
        Next i
        LoadIniParams()
    End Sub

    ''' <summary>
    ''' Curve numbers and graph ranges are stored under "CurveRec\Recent\" plus the system name, one
    ''' key per recorder and slot, so every connected system keeps its own curve lists.
    ''' </summary>
    Private Sub LoadIniParams()
        Dim sSection As String = ""
        Dim i As Short
        Dim j As Short
        Try
            sSection = "CurveRec\Recent\" & sMySystemName
            For i = 0 To kMaxRecorders
                sGraph(i).Initialize()
                For j = 0 To kMaxRecGraph - 1
                    sGraph(i).lNumber(j) = GetRegistry(sSection & "\Rec" & i & "\Curve" & j, "Number", 0)
                    sGraph(i).fGraphMin(j) = GetRegistry(sSection & "\Rec" & i & "\Curve" & j, "GraphMin", 0.0#)
                    sGraph(i).fGraphMax(j) = GetRegistry(sSection & "\Rec" & i & "\Curve" & j, "GraphMax", 0.0#)
                Next j
            Next i
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of LoadRecIni: options and file path per recorder, then the curve lists for the
    ''' current system.
    ''' </summary>
    Sub SaveRecIni()
        Dim sSection As String = ""
        Dim i As Short
        sSection = "CurveRec"

        IniSavePos(Me, sSection)
        For i = 0 To kMaxRecorders
            SetRegistry(sSection, "RecScanRate" & i, lRecScanRate(i))
            SetRegistry(sSection, "RecTimeBuffer" & i, lRecTimeBuffer(i))
            SetRegistry(sSection, "Compression" & i, bBinRecActiv(i))
            SetRegistry(sSection, "Ringaufzeichnung" & i, bRingRec(i))
            SetRegistry(sSection, "AutoFileName" & i, bAutoFileName(i))
            SetRegistry(sSection, "File " & i, sRecFile(i).sPath & sRecFile(i).sFileName)
        Next i
        SaveIniParams()
    End Sub

    ''' <summary>
    ''' Writes under the system name that is current in sMySystemName, so it must run before that
    ''' name changes.
    ''' </summary>
    Private Sub SaveIniParams()
        Dim sSection As String = ""
        Dim i As Short
        Dim j As Short

        sSection = "CurveRec\Recent\" & sMySystemName
        For i = 0 To kMaxRecorders
            For j = 0 To kMaxRecGraph - 1
                SetRegistry(sSection & "\Rec" & Trim(i) & "\Curve" & Trim(j), "Number", sGraph(i).lNumber(j))
                SetRegistry(sSection & "\Rec" & Trim(i) & "\Curve" & Trim(j), "GraphMin", sGraph(i).fGraphMin(j))
                SetRegistry(sSection & "\Rec" & Trim(i) & "\Curve" & Trim(j), "GraphMax", sGraph(i).fGraphMax(j))
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' After a new file is chosen, the numbering restarts at 1 from the new base name, and the
    ''' option visibility and the recording count follow the new extension.
    ''' </summary>
    Private Sub cmdRecBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecBrowse.Click
        If GetRecorderFileName() Then
            sRecFileName(wRecTabIndex) = sRecFile(wRecTabIndex).sFileName
            wRecFileNo(wRecTabIndex) = 1
            SetRecOptionVisible()
            GetRecorderFileInfo()
        End If
    End Sub

    ''' <summary>
    ''' Uses a save dialog so a file that does not exist yet can be chosen; the filter is preset
    ''' from the current extension.
    ''' </summary>
    Private Function GetRecorderFileName() As Boolean
        Dim bFileChosen As Boolean
        Dim sFile As String
        Dim Ret As Short
        bFileChosen = False
        Dim frmDummy As DummyForm = New DummyForm
        Dim dlgSave As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        With dlgSave
            .FileName = sRecFile(wRecTabIndex).sFileName
            .InitialDirectory = sRecFile(wRecTabIndex).sPath
            .Filter = sLanguage(40) & " (*.rec)|*.rec|" & sLanguage(2054) & " (*.recdb)|*.recdb"
            If GetFileExtension(sRecFile(wRecTabIndex).sFileName) = ".recdb" Then
                .FilterIndex = 2
                .DefaultExt = "recdb"
            Else
                .DefaultExt = "rec"
                .FilterIndex = 1
            End If
            .CheckFileExists = False
            .CheckPathExists = True
            .Title = sLanguage(41)
            If .ShowDialog(CMDialog.LoadiniDialog(frmDummy, .Title)) = System.Windows.Forms.DialogResult.OK Then
                CMDialog.SaveiniDialog(frmDummy)
                sRecFile(wRecTabIndex).sPath = GetPath(.FileName)
                sRecFile(wRecTabIndex).sFileName = GetFilename(.FileName)
                bFileChosen = True
            Else
                CMDialog.SaveiniDialog(frmDummy)
            End If
        End With
        Return bFileChosen
    End Function

    ''' <summary>
    ''' Shows the number of recordings in the selected recorder's file and its path. A text file
    ''' whose first line starts with "TIMER" is offered for conversion first; a refusal leaves the
    ''' count and path unchanged.
    ''' </summary>
    Public Sub GetRecorderFileInfo()
        Dim wTemp As Short
        Dim sTemp As String = ""
        Dim iRecPos() As Integer = Nothing

        Try
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            wRecCount(wRecTabIndex) = 0

            lblNoOfCurves.Text = ""

            If File.Exists(sRecFile(wRecTabIndex).sPath & sRecFile(wRecTabIndex).sFileName) Then
                If GetFileExtension(sRecFile(wRecTabIndex).sFileName) <> ".recdb" Then
                    wTemp = FreeFile()
                    FileOpen(wTemp, sRecFile(wRecTabIndex).sPath & sRecFile(wRecTabIndex).sFileName,
                             OpenMode.Input, OpenAccess.Read, OpenShare.Default, -1)
                    sTemp = LineInput(wTemp)
                    FileClose(wTemp)

                    If LeftString(sTemp, 5) = "TIMER" Then
                        If Not ConvertOldRecFile() Then
                            Exit Sub
                        End If
                    End If

                    ' Anzahl der Kurven Aufzeichnungen aus Datei holen
                    If GetRecorderPositions(sRecFile(wRecTabIndex).sPath & sRecFile(wRecTabIndex).sFileName, iRecPos) Then
                        ' The position array is halved to get the count; for example an upper
                        ' bound of 6 gives 3.
                        wRecCount(wRecTabIndex) = CShort(UBound(iRecPos) / 2)
                        lblNoOfCurves.Text = CStr(wRecCount(wRecTabIndex))
                    End If
                Else

                    ' Backslashes are turned into forward slashes for the connection string, and
                    ' each row of RecordInfo counts as one recording.
                    Using cn As New System.Data.SQLite.SQLiteConnection(String.Format("Data Source = {0}", Replace(sRecFile(wRecTabIndex).sPath & sRecFile(wRecTabIndex).sFileName, "\", "/")))
                        cn.Open()
                        Using cmd = cn.CreateCommand
                            cmd.CommandText = "select count(*) from RecordInfo"
                            lblNoOfCurves.Text = CStr(cmd.ExecuteScalar())
                        End Using


                        cn.Close()
                    End Using
                End If
            End If
            lblRecFileName.Text = sRecFile(wRecTabIndex).sPath & sRecFile(wRecTabIndex).sFileName
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
            FileClose(wTemp)
            lblRecFileName.Text = ""
        Finally
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Converts a file in the "TIMER" format into the tagged text format. Column names and units
    ''' come from the header line; numbers and min/max come from a user-chosen .crv file. Times are
    ''' shifted to start at 0. The new file is written next to the old one with "_new" added; the
    ''' recorder then points at it and the old file stays as it is.
    ''' </summary>
    Public Function ConvertOldRecFile() As Boolean
        Dim wOldRecFileNo As Short
        Dim wNewRecFileNo As Short
        Dim wCrvFileNo As Short
        Dim sTemp As String = ""
        Dim sKey As String = ""
        Dim vArray() As String
        Dim i As Short
        Dim index As Short
        Dim dStartTime As Double
        Dim sCrvFile As String = ""
        Dim sOldRecFile As String = ""
        Dim dPaket As Double
        Dim dTime As Double

        ConvertOldRecFile = False
        sTemp = sLanguage(537) & vbCrLf
        sTemp = sTemp & sLanguage(538).Replace("xxx", "FenneVik") & vbCrLf
        sTemp = sTemp & sLanguage(539)
        If MsgBox(sTemp, vbInformation + vbOKCancel, sLanguage(395)) = vbCancel Then
            Exit Function
        End If
        If Not GetCrvFileName(sCrvFile) Then Exit Function

        sOldRecFile = sRecFile(wRecTabIndex).sPath & sRecFile(wRecTabIndex).sFileName
        ' Example: "test.rec" becomes "test_new.rec"; only the part before the first dot is kept.
        sRecFile(wRecTabIndex).sFileName = LeftString(sRecFile(wRecTabIndex).sFileName, InStr(1, sRecFile(wRecTabIndex).sFileName, ".") - 1) & "_new.rec"
        Try
        wOldRecFileNo = FreeFile()
        FileOpen(wOldRecFileNo, sOldRecFile, OpenMode.Input, OpenAccess.Read, OpenShare.Default, -1)
        wNewRecFileNo = FreeFile()
        FileOpen(wNewRecFileNo, sRecFile(wRecTabIndex).sPath & sRecFile(wRecTabIndex).sFileName, OpenMode.Output, OpenAccess.Write, OpenShare.Default, -1)
        wCrvFileNo = FreeFile()
        FileOpen(wCrvFileNo, sCrvFile, OpenMode.Input, OpenAccess.Read, OpenShare.Default, -1)
        ' Erst mal die Reinfloge wie auseinandergeklamüsert im Initialize
        PrintLine(wNewRecFileNo, "[RecordingTime]")
        ' The old file's modification time is written twice as the recording time.
        WriteLine(wNewRecFileNo, FileDateTime(sOldRecFile), FileDateTime(sOldRecFile))
        ' Parameter
        PrintLine(wNewRecFileNo, "[Parameter]")
        ' The first line lists the columns separated by tabs; slots 1 to UBound - 1 become curves,
        ' so the first and the last column are not curves.
        sTemp = LineInput(wOldRecFileNo)
        vArray = Split(sTemp, vbTab)
        For index = 1 To UBound(vArray) - 1
            sKey = "Number" & Trim(index - 1)
            ' On success sKey holds a text whose part after the first "=" is the value.
            If SearchAndGetString(wCrvFileNo, sKey) Then
                Write(wNewRecFileNo, CInt(RightString(sKey, Len(sKey) - InStr(1, sKey, "="))))
            Else
                Write(wNewRecFileNo, 0)
            End If
            ' The header cell has the form "name [unit]". Example: "Speed [rpm]" has "[" at
            ' position 7, so the name is the first 5 characters, "Speed", and the unit is the 3
            ' characters between the brackets, "rpm".
            Write(wNewRecFileNo, Trim(LeftString(vArray(index), InStr(1, vArray(index), "[") - 2)))
            Write(wNewRecFileNo, Trim(Mid(vArray(index), InStr(1, vArray(index), "[") + 1, InStr(1, vArray(index), "]") - InStr(1, vArray(index), "[") - 1)))
            sKey = "Min" & Trim(index - 1)
            If SearchAndGetString(wCrvFileNo, sKey) Then
                sTemp = RightString(sKey, Len(sKey) - InStr(1, sKey, "="))
                Write(wNewRecFileNo, TextToDouble(sTemp))
            Else
                sTemp = "0"
                Write(wNewRecFileNo, 0)
            End If
            sKey = "Max" & Trim(index - 1)
            If SearchAndGetString(wCrvFileNo, sKey) Then
                Write(wNewRecFileNo, TextToDouble(RightString(sKey, Len(sKey) - InStr(1, sKey, "="))))
            Else
                Write(wNewRecFileNo, 0)
            End If
            ' Parameter min and max are written as fixed limits of -65535 and 65535.
            Write(wNewRecFileNo, -65535)
            Write(wNewRecFileNo, 65535)
            ' The display format follows the decimals in the Min text, with either separator.
            ' Example: "1.25" has two digits after the dot and gives "0.00"; a Min text without
            ' separator gives "0".
            i = InStr(1, sTemp, ".")
            If i Then
                Select Case Len(sTemp) - i
                    Case 1 : WriteLine(wNewRecFileNo, "0.0")
                    Case 2 : WriteLine(wNewRecFileNo, "0.00")
                    Case 3 : WriteLine(wNewRecFileNo, "0.000")
                    Case Else : WriteLine(wNewRecFileNo, "")
                End Select
            Else
                i = InStr(1, sTemp, ",")
                If i Then
                    Select Case Len(sTemp) - i
                        Case 1 : WriteLine(wNewRecFileNo, "0.0")
                        Case 2 : WriteLine(wNewRecFileNo, "0.00")
                        Case 3 : WriteLine(wNewRecFileNo, "0.000")
                        Case Else : WriteLine(wNewRecFileNo, "")
                    End Select
                Else
                    WriteLine(wNewRecFileNo, "0")
                End If
            End If

        Next index
        ' Daten
        PrintLine(wNewRecFileNo, "[Data]")
        sTemp = LineInput(wOldRecFileNo)
        vArray = Split(sTemp, vbTab)
        ' Startzeitpunkt abarbeiten
        dStartTime = TextToDouble(vArray(0))
        vArray(0) = "0.000"
        dPaket = dStartTime
        PrintLine(wNewRecFileNo, Join(vArray, vbTab))
        ' Dann das ganze File zeilenweise abarbeiten und neuschreiben
        Do Until EOF(wOldRecFileNo)
            sTemp = LineInput(wOldRecFileNo)
            If InStr(sTemp, vbTab) Then
                vArray = Split(sTemp, vbTab)
                dTime = TextToDouble(vArray(0))
                ' When a time is smaller than the one before, the zero point moves down by 65.535
                ' so that times keep rising. Example: start 10.000, then 65.000 and 0.500; the
                ' 0.500 is written as 56.035.
                If dTime < dPaket Then
                    dStartTime -= 65.535
                End If
                vArray(0) = Format(dTime - dStartTime, "0.000")
                dPaket = dTime
                PrintLine(wNewRecFileNo, Join(vArray, vbTab))
            End If

        Loop
        ' The total time is the shifted time of the last line that contained a tab.
        PrintLine(wNewRecFileNo, "[TotalTime]")
        PrintLine(wNewRecFileNo, vArray(0))
        FileClose(wOldRecFileNo)
        FileClose(wNewRecFileNo)
        FileClose(wCrvFileNo)
        Catch
            ' Closes the files that were opened and rethrows, so the caller's handler shows the
            ' error.
            If wOldRecFileNo <> 0 Then FileClose(wOldRecFileNo)
            If wNewRecFileNo <> 0 Then FileClose(wNewRecFileNo)
            If wCrvFileNo <> 0 Then FileClose(wCrvFileNo)
            Throw
        End Try
        sTemp = sLanguage(540) & vbCrLf 'Alte Aufzeichnung ist konvertiert in
        sTemp = sTemp & sLanguage(541) & " " & sRecFile(wRecTabIndex).sFileName
        MsgBox(sTemp, vbExclamation, sLanguage(542))
        ConvertOldRecFile = True
    End Function

    ''' <summary>
    ''' Returns True with the chosen path in sCrvFile only when the dialog ends with OK.
    ''' </summary>
    Private Function GetCrvFileName(ByRef sCrvFile As String) As Boolean
        Dim Ret As Short
        Dim bFileChosen As Boolean
        bFileChosen = False
        Dim frmDummy As DummyForm = New DummyForm
        Dim dlgOpen As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        With dlgOpen
            .FileName = ""
            .InitialDirectory = sRecFile(wRecTabIndex).sPath
            .Filter = sLanguage(40) & " (*.crv)|*.crv"
            .FilterIndex = 1
            .ShowReadOnly = False
            .DefaultExt = "crv"
            .Title = sLanguage(41)
            If .ShowDialog(CMDialog.LoadiniDialog(frmDummy, .Title)) = System.Windows.Forms.DialogResult.OK Then
                CMDialog.SaveiniDialog(frmDummy)
                sCrvFile = .FileName
                bFileChosen = True
            Else
                CMDialog.SaveiniDialog(frmDummy)
            End If
        End With
        Return bFileChosen
    End Function

    ''' <summary>
    ''' Only text drags are accepted; DragDrop reads each line as a number.
    ''' </summary>
    Private Sub Flx_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxGrd.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = System.Windows.Forms.DragDropEffects.Copy
        Else
            e.Effect = System.Windows.Forms.DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Selecting is posted through BeginInvoke so it runs after the focus change completes and is
    ''' not undone by the click that gave focus.
    ''' </summary>
    Private Sub txtBox_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecTimeBuffer.Enter, txtRecScanRate.Enter
        Dim txtBox As TextBox = CType(eventSender, TextBox)
        BeginInvoke(New Action(Sub() SelectAllText(txtBox)))
    End Sub

    ''' <summary>
    ''' Applies the buffer on Enter: values below 1 become 1, and the value is converted to seconds
    ''' with the current unit. CheckMaxRecBuffer then clamps and redisplays it. Example: 2 with
    ''' minutes gives 120 s. Leaving the box acts like Enter.
    ''' </summary>
    Private Sub txtRecTimeBuffer_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecTimeBuffer.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim curValue As Double
        Try
            If KeyAscii = 13 Then
                If IsNumeric(txtRecTimeBuffer.Text) Then
                    curValue = CDbl(TextToDouble(txtRecTimeBuffer.Text))
                    If curValue < 1 Then
                        curValue = 1
                    End If
                    Select Case wBufferUnitIndex(wRecTabIndex)
                        Case 0
                            lRecTimeBuffer(wRecTabIndex) = CInt(curValue)
                        Case 1
                            lRecTimeBuffer(wRecTabIndex) = CInt(curValue * 60)
                        Case 2
                            lRecTimeBuffer(wRecTabIndex) = CInt(curValue * 3600)
                        Case 3
                            lRecTimeBuffer(wRecTabIndex) = CInt(curValue * 86400)
                    End Select
                End If
                CheckMaxRecBuffer()
                txtRecTimeBuffer.SelectAll()
                eventArgs.Handled = True
            End If
        Catch ex As System.OverflowException
            ' A value too large for an Integer after unit conversion is replaced by the current
            ' maximum.
            lRecTimeBuffer(wRecTabIndex) = lMaxRecBuffer(wRecTabIndex)
            CheckMaxRecBuffer()
            txtRecTimeBuffer.SelectAll()
        End Try
    End Sub

    Private Sub txtRecTimeBuffer_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecTimeBuffer.Leave
        txtRecTimeBuffer_KeyPress(txtRecTimeBuffer, New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Return)))
    End Sub

    ''' <summary>
    ''' Restarts the recorders that were stopped by a connection timeout, but only once the form is
    ''' online again.
    ''' </summary>
    Sub SetRecOn()
        Dim i As Short
        For i = 0 To kMaxRecorders
            If bOnline Then
                If bStartRecWithComm(i) Then
                    RecorderStart(i)
                End If
            End If
        Next i

    End Sub

    ''' <summary>
    ''' True as soon as any of the five recorders is running.
    ''' </summary>
    Function CheckRecOn() As Boolean
        Dim i As Short

        CheckRecOn = False
        For i = 0 To kMaxRecorders
            If bRecorderOn(i) Then
                CheckRecOn = True
                Exit For
            End If
        Next i

    End Function

    ''' <summary>
    ''' Decides whether a start may go ahead and warns about the remaining room. Database files
    ''' always pass. Ring and auto-numbered text files pass without a size check unless a ring file
    ''' is nearly full. A plain existing file shows how long it can still record and offers another
    ''' file; a new plain file shows the limit only. Any file error ends in the handler below.
    ''' </summary>
    Private Function CheckFileSize(ByRef Index As Short) As Boolean
        Dim wTemp As Short
        Dim lTemp As Integer
        Dim dTimeFactor As Double
        Dim bNewFile As Boolean
        Dim sTemp As String = ""

        On Error GoTo CheckFileSizeError

        If GetFileExtension(sRecFile(Index).sFileName) = ".recdb" Then
            Return True
        End If

        CheckFileSize = False
        If File.Exists(sRecFile(Index).sPath & sRecFile(Index).sFileName) Then
            If bRingRec(Index) Then
                wTemp = FreeFile()
                FileOpen(wTemp, sRecFile(Index).sPath & sRecFile(Index).sFileName, OpenMode.Append, OpenAccess.Default, OpenShare.Default, -1)
                ' Room left under the 2147480000 byte ceiling; a ring file needs more than the
                ' buffer length plus 1000.
                lTemp = 2147480000 - LOF(wTemp)
                If lTemp < lRecTimeBuffer(Index) + 1000 Then
                    If NORROLIXMsgBox(sLanguage(1145) & vbCrLf & vbCrLf _
                                & sLanguage(481), vbQuestion Or vbYesNo, sLanguage(40), -1) = vbYes Then
                        If GetNewRecFileName(Index) Then
                            CheckFileSize = True
                        End If
                    End If
                Else
                    CheckFileSize = True
                End If
                FileClose(wTemp)
                Exit Function ' Ringaufzeichung, keine weitere Kontrolle
            ElseIf bAutoFileName(Index) Then
                CheckFileSize = True
                Exit Function ' keine weitere Kontrolle
            Else
                wTemp = FreeFile()
                FileOpen(wTemp, sRecFile(Index).sPath & sRecFile(Index).sFileName, OpenMode.Append, OpenAccess.Default, OpenShare.Default, -1)
                If bBinRecActiv(Index) Then
                    ' Remaining samples at 88 bytes per binary or 300 bytes per text sample, the
                    ' same reserves CheckFileEnd uses.
                    lTemp = CInt((2147480000 - LOF(wTemp)) / 88)
                Else
                    lTemp = CInt((2147480000 - LOF(wTemp)) / 300)
                End If
                FileClose(wTemp)
            End If
        Else
            If bRingRec(Index) Or bAutoFileName(Index) Then
                CheckFileSize = True
                Exit Function ' noch kein File aufgezeichnet
            Else
                lTemp = 25565200 'nur als Vorsichtsmaßnahme für 20000000 ms
                bNewFile = True
            End If
        End If
        ' Samples times the scan rate in seconds gives the time left, shown in the largest fitting
        ' unit. Example: an empty text file gives 7158267 samples; at 1000 ms that is more than
        ' 172800 s, so it shows Int(7158267 / 86400) = 82 days.
        dTimeFactor = lRecScanRate(Index) / 1000 'millisecunden umrechnen
        lTemp *= dTimeFactor
        If lTemp <= 300 Then
            sTemp = CStr(lTemp) & " " & sLanguage(1151) 'einheit
        ElseIf lTemp <= 18000 Then
            sTemp = CStr(Int(lTemp / 60)) & " " & sLanguage(1152) 'einheit
        ElseIf lTemp <= 172800 Then
            sTemp = CStr(Int(lTemp / 3600)) & " " & sLanguage(1153) 'einheit
        Else
            sTemp = CStr(Int(lTemp / 86400)) & " " & sLanguage(1154) 'einheit
        End If
        ' The prompt's answer only decides whether to pick another file; the start proceeds either
        ' way.
        If bNewFile Then
            NORROLIXMsgBox(Replace(sLanguage(1150), "xx", sTemp), vbInformation, sLanguage(40), -1)
        ElseIf NORROLIXMsgBox(Replace(sLanguage(1150), "xx", sTemp) & vbCrLf _
                            & sLanguage(1146), vbQuestion + vbYesNo, sLanguage(40), -1) = vbYes Then
            GetNewRecFileName(Index) ' Scanrate reduzieren oder neues File
        End If
        CheckFileSize = True
        Exit Function
        'Fehler
CheckFileSizeError:
        ' Leaves the recorder off with no file number, so the start is dropped. If the file is
        ' open elsewhere, the user may browse for another one and a retry request is raised.
        FileClose(wTemp)
        bRecorderToggle(Index) = False ' so soll Start in RecorderStop nicht automatisch aufgerufen werden
        bRecorderOn(Index) = False ' this is just a safe damper
        wRecFileNumber(Index) = 0
        CheckFileSize = False
        If Err.Number = 55 Then
            If NORROLIXMsgBox(Replace(sLanguage(1074), "xxx", sRecFile(Index).sFileName) & vbCrLf & sLanguage(1076), vbYesNo, sLanguage(40), -1) = vbYes Then
                cmdRecBrowse_Click(cmdRecBrowse, New System.EventArgs)
                If lblRecFileName.Text <> "" Then ' weil Cancel auch als MyClass_Click reinkommt
                    bRecorderToggle(Index) = True ' um mit Start in RecorderStop aufzurufen
                End If
            End If
        End If
        Exit Function
    End Function

    ''' <summary>
    ''' Reports the end of the file when the next sample could pass the 2147480000 byte ceiling,
    ''' reserving 88 bytes for binary and 300 bytes for text samples.
    ''' </summary>
    Private Function CheckFileEnd(ByRef Index As Short) As Boolean
        CheckFileEnd = True
        If bBinRecActiv(Index) Then
            If Seek(wRecFileNumber(Index)) + 88 < 2147480000 Then
                CheckFileEnd = False
            End If
        Else
            If Seek(wRecFileNumber(Index)) + 300 < 2147480000 Then
                CheckFileEnd = False
            End If
        End If
    End Function
    Private Function GetNextRecName(ByRef Index As Short) As Boolean
        ' The numbered name always builds on the base name stored at load or browse time. Example:
        ' "recorder1.rec" becomes "recorder1_1.rec", then "recorder1_2.rec". The number goes in before
        ' the name's last dot.
        sRecFile(Index).sFileName = Files.NumberedFileName(sRecFileName(Index), wRecFileNo(Index))
        wRecFileNo(Index) += 1
        Return True
    End Function

    ''' <summary>
    ''' Counts as a new choice only when the dialog returns OK and the full path differs from the
    ''' current one; choosing the same file returns False and changes nothing.
    ''' </summary>
    Private Function GetNewRecFileName(ByRef Index As Short) As Boolean
        Dim bFileChosen As Boolean
        Dim Ret As Short
        bFileChosen = False
        Dim frmDummy As DummyForm = New DummyForm
        Dim dlgOpen As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        With dlgOpen
            .FileName = sRecFile(Index).sFileName
            .InitialDirectory = sRecFile(Index).sPath
            .Filter = sLanguage(40) & " (*.rec)|*.rec"
            .FilterIndex = 1
            .ShowReadOnly = False
            .DefaultExt = "rec"
            .Title = sLanguage(41)
            If .ShowDialog(CMDialog.LoadiniDialog(frmDummy, .Title)) = System.Windows.Forms.DialogResult.OK Then
                CMDialog.SaveiniDialog(frmDummy)
                ' The comparison uses sPath plus sFileName, so it relies on sPath ending with a
                ' separator as stored by GetPath.
                If .FileName <> sRecFile(Index).sPath & sRecFile(Index).sFileName Then
                    bFileChosen = True
                    sRecFile(Index).sPath = GetPath(.FileName)
                    sRecFile(Index).sFileName = GetFilename(.FileName)
                End If
            Else
                CMDialog.SaveiniDialog(frmDummy)
            End If
        End With
        Return bFileChosen
    End Function

    ''' <summary>
    ''' Computes the longest buffer for the selected recorder from the scan rate and format, shows
    ''' it in the largest fitting unit, and shrinks a larger buffer to it. Example: at 100 ms,
    ''' binary gives 2556520 s, shown as 29 days, and text gives 1789560 s, shown as 20 days.
    ''' </summary>
    Private Sub CheckMaxRecBuffer()
        Dim curScanRate As Double
        curScanRate = lRecScanRate(wRecTabIndex) / 1000
        If bBinRecActiv(wRecTabIndex) Then
            lMaxRecBuffer(wRecTabIndex) = CInt(25565200 * curScanRate)
        Else
            lMaxRecBuffer(wRecTabIndex) = CInt(17895600 * curScanRate)
        End If
        ' Unit
        If lMaxRecBuffer(wRecTabIndex) <= 300 Then
            sMaxRecBuffer = lMaxRecBuffer(wRecTabIndex) & " " & sLanguage(1151)  'Sekunde(n)
        ElseIf lMaxRecBuffer(wRecTabIndex) <= 18000 Then
            'in minuten
            sMaxRecBuffer = CStr(Int(lMaxRecBuffer(wRecTabIndex) / 60)) & " " & sLanguage(1152) 'Minute(n)
        ElseIf lMaxRecBuffer(wRecTabIndex) <= 172800 Then
            'in stunden
            sMaxRecBuffer = CStr(Int(lMaxRecBuffer(wRecTabIndex) / 3600)) & " " & sLanguage(1153) 'Stunde(n)
        Else
            'in tagen
            sMaxRecBuffer = CStr(Int(lMaxRecBuffer(wRecTabIndex) / 86400)) & " " & sLanguage(1154) 'Tage
        End If
        ' eintragen
        lblRecTimeLimit.Text = "(" & sLanguage(370) & " " & sMaxRecBuffer & ")" 'Max.
        ' bufferunit korrigieren
        If lRecTimeBuffer(wRecTabIndex) > lMaxRecBuffer(wRecTabIndex) Then
            ' A clamped buffer gets the unit that keeps the shown number meaningful: up to 300 s
            ' seconds, up to 18000 s minutes, up to 172800 s hours, beyond that days.
            lRecTimeBuffer(wRecTabIndex) = lMaxRecBuffer(wRecTabIndex)
            ' wChanged immer aufs kleinste
            If lRecTimeBuffer(wRecTabIndex) <= 300 Then
                wBufferUnitIndex(wRecTabIndex) = 0
            ElseIf lRecTimeBuffer(wRecTabIndex) <= 18000 Then
                wBufferUnitIndex(wRecTabIndex) = 1
            ElseIf lRecTimeBuffer(wRecTabIndex) <= 172800 Then
                wBufferUnitIndex(wRecTabIndex) = 2
            Else
                wBufferUnitIndex(wRecTabIndex) = 3
            End If
        End If
        ' Buffer
        Select Case wBufferUnitIndex(wRecTabIndex)
            ' Whole units are shown and the rest is dropped. Example: 5000 s in minutes shows 83,
            ' while the buffer itself stays 5000 s.
            Case 0
                'in sekunden
                txtRecTimeBuffer.Text = Trim(lRecTimeBuffer(wRecTabIndex))
            Case 1
                'in minuten
                txtRecTimeBuffer.Text = Trim(Int(lRecTimeBuffer(wRecTabIndex) / 60))
            Case 2
                'in stunden
                txtRecTimeBuffer.Text = Trim(Int(lRecTimeBuffer(wRecTabIndex) / 3600))
            Case 3
                'in tagen
                txtRecTimeBuffer.Text = Trim(Int(lRecTimeBuffer(wRecTabIndex) / 86400))
        End Select

        ' The unit box is changed only when it differs, which keeps its SelectedIndexChanged
        ' handler from running again for no change.
        If cmbBufferUnit.Items.Count > 0 Then
            If Not cmbBufferUnit.SelectedIndex = wBufferUnitIndex(wRecTabIndex) Then
                cmbBufferUnit.SelectedIndex = wBufferUnitIndex(wRecTabIndex)
            End If
        End If

    End Sub

    ''' <summary>
    ''' While a recorder runs, its file, scan rate and, for .rec files, format and buffer options
    ''' are locked, because the header and the table layout are fixed at start.
    ''' </summary>
    Private Sub SetRecOptionEnabled()
        cmdRecBrowse.Enabled = Not bRecorderOn(wRecTabIndex)
        If GetFileExtension(sRecFile(wRecTabIndex).sFileName) <> ".recdb" Then
            chkBinRec.Enabled = Not bRecorderOn(wRecTabIndex)
            chkAutoFileName.Enabled = Not bRecorderOn(wRecTabIndex)
            chkRingRec.Enabled = Not bRecorderOn(wRecTabIndex)
            txtRecTimeBuffer.Enabled = Not bRecorderOn(wRecTabIndex)
            cmbBufferUnit.Enabled = Not bRecorderOn(wRecTabIndex)
        End If
        SetRecOptionVisible()
        txtRecScanRate.Enabled = Not bRecorderOn(wRecTabIndex)
    End Sub

    ''' <summary>
    ''' Database recordings have no binary, ring or buffer settings, so those controls are hidden
    ''' for a .recdb target.
    ''' </summary>
    Private Sub SetRecOptionVisible()
        If GetFileExtension(sRecFile(wRecTabIndex).sFileName) = ".recdb" Then
            chkBinRec.Visible = False
            chkAutoFileName.Visible = False
            chkRingRec.Visible = False
            txtRecTimeBuffer.Visible = False
            cmbBufferUnit.Visible = False
            lblMaxRecTime.Visible = False
            lblRecTimeLimit.Visible = False
            Frame1.Visible = False
        Else
            chkBinRec.Visible = True
            chkAutoFileName.Visible = True
            chkRingRec.Visible = True
            txtRecTimeBuffer.Visible = True
            cmbBufferUnit.Visible = True
            lblMaxRecTime.Visible = True
            lblRecTimeLimit.Visible = True
            Frame1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected recorder's values into the shared controls and recomputes the buffer
    ''' limit. It rebuilds the set, then shows the file info when idle or the stored count and stop
    ''' state when running.
    ''' </summary>
    Private Sub ShowSelRec()
        Try
            txtRecScanRate.Text = CStr(lRecScanRate(wRecTabIndex))
            chkBinRec.CheckState = CInt(IIf(bBinRecActiv(wRecTabIndex), CheckState.Checked, CheckState.Unchecked))
            chkRingRec.CheckState = CInt(IIf(bRingRec(wRecTabIndex), CheckState.Checked, CheckState.Unchecked))
            chkAutoFileName.CheckState = CInt(IIf(bAutoFileName(wRecTabIndex), CheckState.Checked, CheckState.Unchecked))
            ' A stored unit of 0 is replaced by the best fitting unit. Example: 7200 s gives
            ' minutes, so the box shows 120.
            If wBufferUnitIndex(wRecTabIndex) = 0 Then
                ' wChanged immer aufs kleinste
                If lRecTimeBuffer(wRecTabIndex) <= 300 Then
                    wBufferUnitIndex(wRecTabIndex) = 0
                ElseIf lRecTimeBuffer(wRecTabIndex) <= 18000 Then
                    wBufferUnitIndex(wRecTabIndex) = 1
                ElseIf lRecTimeBuffer(wRecTabIndex) <= 172800 Then
                    wBufferUnitIndex(wRecTabIndex) = 2
                Else
                    wBufferUnitIndex(wRecTabIndex) = 3
                End If
            End If

            CheckMaxRecBuffer()
            SetRecOptionEnabled()
            CheckParamSets(wRecTabIndex)
            ' During load the unit box may have no items yet, so its selection is set only once
            ' the form is active.
            If bGrafikRecActive Then
                cmbBufferUnit.SelectedIndex = wBufferUnitIndex(wRecTabIndex)
            End If
            If bRecorderOn(wRecTabIndex) Then
                lblNoOfCurves.Text = CStr(wRecCount(wRecTabIndex))
                cmdRecorder.Image = ImageList1.Images.Item(0)
                cmdRecorder.Text = sLanguage(10)
                FlxGrd.DropMode = DropModeEnum.None
            Else
                GetRecorderFileInfo()
                cmdRecorder.Image = ImageList1.Images.Item(1)
                cmdRecorder.Text = sLanguage(11) 'start
                FlxGrd.DropMode = DropModeEnum.Automatic
            End If
            Me.Refresh()

        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' One frame of controls serves all tabs and is moved onto the selected page, then refilled for
    ''' that recorder.
    ''' </summary>
    Private Sub tabRec_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabRec.SelectedIndexChanged
        If tabRec.SelectedTab IsNot Nothing Then
            If bGrafikRecActive Then
                fraRec.Parent = tabRec.SelectedTab
                wRecTabIndex = tabRec.SelectedIndex
                ShowSelRec()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Without a file name the browse dialog opens first. A cancelled dialog leaves the label empty
    ''' and raises no request.
    ''' </summary>
    Private Sub cmdRecorder_Click(sender As Object, e As EventArgs) Handles cmdRecorder.Click
        If lblRecFileName.Text = "" Then
            cmdRecBrowse_Click(cmdRecBrowse, New System.EventArgs)
        End If
        If lblRecFileName.Text <> "" Then   ' weil Cancel auch als MyClass_Click reinkommt
            bRecorderToggle(wRecTabIndex) = True
        End If
    End Sub

    ''' <summary>
    ''' Mouse presses start only on number cells in rows 1 to 10; everything else is cancelled.
    ''' </summary>
    Private Sub FlxGrd_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlxGrd.BeforeMouseDown
        Dim Flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim Col As Integer = Flx.HitTest(e.X, e.Y).Column
        Dim Row As Integer = Flx.HitTest(e.X, e.Y).Row
        If (Col = 1 Or Col = 4) And (Row > 0 And Row < 11) Then
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Keyboard handling inside a number cell. Escape restores the stored number. Delete with all
    ''' text selected clears the cell and applies it. Up and Down move between cells, wrapping
    ''' between the two columns, and with Shift they step the parameter number. Tab maps to Down or
    ''' Up except at the first and last cell, where focus leaves the grid. Enter validates and
    ''' applies the number.
    ''' </summary>
    Private Sub FlxGrd_KeyDownEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs) Handles FlxGrd.KeyDownEdit
        Dim Flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim newrow As Integer = -1
        Dim newcol As Integer = -1
        Dim curValue As Double
        Dim txtBox As TextBox
        Dim ctrl As Control = Flx.Editor
        ' Maps the cell to a curve slot: column 1 row r gives r - 1 and column 4 row r gives r +
        ' 9; for example column 4 row 3 is slot 12.
        Dim index As Integer = CInt(IIf(e.Col = 1, e.Row - 1, e.Row + 10 - 1))
        txtBox = CType(ctrl, TextBox)
        If e.Col = 1 Or e.Col = 4 And (e.Row > 0 And e.Row < 11) Then
            Select Case e.KeyCode
                Case Keys.Escape
                    If sGraph(wRecTabIndex).lNumber(index) > 0 Then
                        txtBox.Text = CStr(sGraph(wRecTabIndex).lNumber(index))
                    Else
                        txtBox.Text = ""
                    End If
                    txtBox.SelectAll()
                    e.Handled = True
                ' Clearing the cell and sending Enter sets the slot's number to 0, which empties
                ' it.
                Case Keys.Delete
                    If txtBox.Text.Length = txtBox.SelectedText.Length Then
                        txtBox.Text = ""
                        FlxGrd_KeyDownEdit(FlxGrd, New KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Enter)))
                    End If
                Case Keys.Down
                    ' Shift+Down asks for the next lower parameter number, not below 0, and marks
                    ' the search direction as downward; the change is only flagged in bNewNumber
                    ' here.
                    If e.Shift Then
                        lNewNumber = sGraph(wRecTabIndex).lNumber(index) - 1
                        lNewIndex = index
                        bParamSearchDir = False
                        If lNewNumber < 0 Then lNewNumber = 0
                        bNewNumber = True
                    Else
                        e.Handled = True
                        ' From row 10 the editor wraps to row 1 of the other column: column 1
                        ' continues at column 4 and column 4 returns to column 1.
                        If e.Row < 10 Then
                            newrow = Flx.Row + 1
                            newcol = Flx.Col
                        Else
                            If e.Col = 4 Then
                                newrow = 1
                                newcol = 1
                            ElseIf e.Col = 1 Then
                                newrow = 1
                                newcol = 4
                            End If
                        End If
                        lNewIndex = index
                    End If
                Case Keys.Tab
                    If e.Shift Then
                        If e.Row = 1 And e.Col = 1 Then
                            e.Handled = False
                        Else
                            FlxGrd_KeyDownEdit(FlxGrd, New KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Up)))
                            e.Handled = True
                        End If
                    Else
                        If e.Row = 10 And e.Col = 4 Then
                            e.Handled = False
                        Else
                            FlxGrd_KeyDownEdit(FlxGrd, New KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Down)))
                            e.Handled = True
                        End If
                    End If
                ' Shift+Up asks for the next higher number, capped at lAktMaxNumber. At the cap
                ' the search direction turns downward so an existing number can be found.
                Case Keys.Up
                    If e.Shift Then
                        lNewNumber = sGraph(wRecTabIndex).lNumber(index) + 1
                        lNewIndex = index
                        bParamSearchDir = True
                        If lNewNumber > lAktMaxNumber Then
                            lNewNumber = lAktMaxNumber
                            bParamSearchDir = False
                        End If
                        bNewNumber = True
                    Else
                        e.Handled = True
                        If e.Row > 1 Then
                            newrow = Flx.Row - 1
                            newcol = Flx.Col
                        Else
                            If e.Col = 4 Then
                                newrow = 10
                                newcol = 1
                            ElseIf e.Col = 1 Then
                                newrow = 10
                                newcol = 4
                            End If
                        End If
                    End If
                    lNewIndex = index
                ' Empty, non-numeric or 0 input clears the cell and empties the slot. Values are
                ' capped to 0 to lAktMaxNumber, and NewGraphNumber runs only when the number
                ' differs from the stored one.
                Case Keys.Enter, Keys.Return
                    If txtBox.Text <> "" And IsNumeric(txtBox.Text) Then
                        curValue = CDbl(txtBox.Text)
                        If curValue = 0 Then
                            txtBox.Text = ""
                        End If
                    Else
                        curValue = 0
                        txtBox.Text = ""
                    End If
                    CheckAllTxt()
                    bParamSearchDir = True
                    If curValue > lAktMaxNumber Then
                        curValue = lAktMaxNumber
                        bParamSearchDir = False
                    End If
                    If curValue < 0 Then
                        curValue = 0
                    End If
                    If curValue <> sGraph(wRecTabIndex).lNumber(index) Then 'der Temp wert ist hier nötig, weil im event textboxchange kann laNumber nicht übergeben werden
                        lNewNumber = CInt(curValue)
                        lNewIndex = index
                        Call NewGraphNumber(True)
                        txtBox.SelectAll()
                    End If
                    e.Handled = True
            End Select
            ' The move target is opened in edit mode; an empty context menu replaces the text
            ' box's default menu.
            If newrow > 0 And newcol > 0 Then
                Flx.StartEditing(newrow, newcol)
                If Flx.Editor IsNot Nothing Then
                    Flx.Editor.ContextMenu = New System.Windows.Forms.ContextMenu
                End If
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' A left click on a number cell opens the editor at once, so a single click is enough to type.
    ''' </summary>
    Private Sub FlxGrd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxGrd.MouseDown
        Dim Flx As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim Col As Integer = Flx.HitTest(e.X, e.Y).Column
        Dim Row As Integer = Flx.HitTest(e.X, e.Y).Row
        If (Col = 1 Or Col = 4) And (Row > 0 And Row < 11) Then
            If e.Button = System.Windows.Forms.MouseButtons.Left Then
                Flx.StartEditing(Row, Col)
                If Flx.Editor IsNot Nothing Then
                    Flx.Editor.ContextMenu = New System.Windows.Forms.ContextMenu
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Select-all is posted so that it runs after the focus change and survives the mouse click.
    ''' </summary>
    Private Sub txtDescription_Enter(sender As Object, e As EventArgs) Handles txtDescription.Enter
        BeginInvoke(New Action(Sub() SelectAllText(txtDescription)))
    End Sub

    ''' <summary>
    ''' Leaving the box applies the typed rate as Enter does.
    ''' </summary>
    Private Sub txtRecScanRate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRecScanRate.Leave
        txtRecScanRate_KeyPress(txtRecScanRate, New System.Windows.Forms.KeyPressEventArgs(Chr(Keys.Return)))
    End Sub

    ''' <summary>
    ''' Opens the editor at cell (1, 1) when tabbing forward and at (10, 4) when tabbing backward.
    ''' Entering by mouse leaves iTabOrder at 0 and opens nothing here.
    ''' </summary>
    Private Sub FlxGrd_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrd.Enter
        If iTabOrder = 1 Then
            FlxGrd.StartEditing(1, 1)
        ElseIf iTabOrder = 2 Then
            FlxGrd.StartEditing(10, 4)
        End If
        iTabOrder = 0
    End Sub

    Private Sub FlxGrd_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrd.LostFocus
        bFlxGrdOut = False
    End Sub


    ''' <summary>
    ''' Digits only; Enter (and leaving the box) takes the scan rate in ms (1 to 10000, as the
    ''' stored value is checked) for the current recorder tab, then the buffer maximum is checked
    ''' again as for the time buffer.
    ''' </summary>
    Private Sub txtRecScanRate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRecScanRate.KeyPress
        If NumericKeyPress(txtRecScanRate, eventArgs, False, False) Then
            If IsNumeric(txtRecScanRate.Text) Then
                ' Out-of-range input is clamped rather than rejected: 0 becomes 1 and 25000
                ' becomes 10000. Non-numeric text keeps the old rate, which the next line writes
                ' back into the box.
                lRecScanRate(wRecTabIndex) = CInt(Math.Max(1, Math.Min(10000, Val(txtRecScanRate.Text))))
            End If
            txtRecScanRate.Text = CStr(lRecScanRate(wRecTabIndex))
            CheckMaxRecBuffer()
            txtRecScanRate.SelectAll()
        End If
    End Sub

End Class
