Imports System.IO
Imports System.Text
Imports System.Globalization
Imports System.Data.SQLite
Imports C1.Win.C1FlexGrid

Partial Friend Class frmDataLogger

#Region "Record set by key"
    Partial Friend Class RecordsInfo
        ''' <summary>The record with the key "id" &amp; idRecord, or Nothing (same as Item).</summary>
        Public ReadOnly Property oDataRecord(sKey As String) As RecordInfo
            Get
                ' Lookup goes through Item, so the key has to be the same "id" & number string
                ' used by IsRequireNewDatalogger and WriteDataLoggerToFile.
                Return Me.Item(sKey)
            End Get
        End Property

        Public Function ContainsKey(sKey As String) As Boolean
            ' A key is present whenever Getindex finds any position, 0 included, so the first
            ' record counts too; only the -1 result means absent.
            Return Me.Getindex(sKey) > -1
        End Function

        ''' <summary>Adds the record; the key is its id (the record carries it itself).</summary>
        Public Sub Add(sKey As String, oNewElement As RecordInfo)
            ' The back-reference is set before the record enters the collection, so it points to
            ' this set from the moment it is added.
            oNewElement.dataRecords = Me
            Me.Add(oNewElement)
        End Sub
    End Class
#End Region

#Region "Read the configuration of the records from the unit"
    ''' <summary>
    ''' Reads every record of the current logger (subcommands 11, 13, 15, 17) into oDataRecords.
    ''' A record the unit answers with an empty block (length 2) is not configured.
    ''' </summary>
    Private Function GetConfigOfRecords() As Boolean
        ' The records are gathered in a new set and only replace oDataRecords at the end, so a
        ' timeout or exception part way through leaves the previous records in place.
        Dim oRecords As New RecordsInfo
        Dim iDataLen As Integer
        oRecords.oDataInfo = oDataLoggerInfo
        Try
            ' Each possible record id is asked for in turn, from 1 up to the logger's maximum
            ' record count.
            For idRecord As Integer = 1 To oDataLoggerInfo.iMaxCountRecords
                GetInfo(eTypeCommand.eGetRecordInfo, idRecord)
                ' Every answer starts with a two-byte length word; the loops below treat iDataLen
                ' - 2 as the payload size.
                If Not WaitForBytes(2, fGlobalTimeout) Then Return False
                iDataLen = ReadWord()
                If Not WaitForBytes(iDataLen, fGlobalTimeout) Then Return False
                ' An answer of length 2 or less adds nothing to oRecords for this id, so record
                ' ids in the set can have gaps.
                If iDataLen <= 2 Then Continue For

                ' The info answer is read field by field in a fixed order: id byte, five words,
                ' snapshot count byte, then three longs (24 bytes).
                Dim oRecord As New RecordInfo With {.dataRecords = oRecords}
                oRecord.idRecord = ReadByte()
                ' An id byte of 0 falls back to the loop's id, so the record can still be found by
                ' "id" & idRecord.
                If oRecord.idRecord = 0 Then oRecord.idRecord = idRecord
                oRecord.iTimeSpan = ReadWord()
                oRecord.iBitsConf = ReadWord()
                oRecord.iDurationRecByCondition = ReadWord()
                oRecord.iTimeBefore = ReadWord()
                oRecord.iTimeAfter = ReadWord()
                oRecord.SnapshotsCount = ReadByte()
                oRecord.iSnapshotsSize = ReadLong()
                oRecord.iRecordSize = ReadLong()
                Dim lFirstActive As Integer = ReadLong()
                ' A first-active time of 0 becomes the OLE automation base date instead of being
                ' passed through ConvertToDate.
                oRecord.TimeFirstActive = If(lFirstActive = 0, Date.FromOADate(0), ConvertToDate(lFirstActive))

                ' parameters: one word per parameter number
                GetInfo(eTypeCommand.eGetRecordParam, oRecord.idRecord)
                ' The parameter, condition and event answers are not fatal: on a timeout the
                ' record is still added with whatever was read so far.
                If WaitForBytes(2, fGlobalTimeout) Then
                    iDataLen = ReadWord()
                    If WaitForBytes(iDataLen, fGlobalTimeout) Then
                        ' Each parameter is one word, numbered from 1 in answer order; e.g.
                        ' iDataLen 10 gives (10 - 2) \ 2 = 4 parameters at positions 1 to 4.
                        For i As Integer = 1 To (iDataLen - 2) \ 2
                            oRecord.AddParam(i, ReadWord())
                        Next
                    End If
                End If

                ' conditions: id byte, parameter word, bits byte, left and right internal value (long)
                GetInfo(eTypeCommand.eGetRecordCond, oRecord.idRecord)
                If WaitForBytes(2, fGlobalTimeout) Then
                    iDataLen = ReadWord()
                    If WaitForBytes(iDataLen, fGlobalTimeout) Then
                        ' A condition is 12 bytes (1 + 2 + 1 + 4 + 4); e.g. iDataLen 26 gives (26
                        ' - 2) \ 12 = 2 conditions.
                        For i As Integer = 1 To (iDataLen - 2) \ 12
                            Dim oCondition As New ConditionInfo
                            oCondition.idCondition = ReadByte()
                            oCondition.iNumParam = ReadWord()
                            oCondition.iBitsConf = ReadByte()
                            ' Both limits arrive as internal values and are kept as shown values
                            ' through the parameter's scaling; SendConfiguration turns them back
                            ' with InternalOfValue.
                            oCondition.fLeftValue = ValueOfInternal(oCondition.iNumParam, ReadLong())
                            oCondition.fRightValue = ValueOfInternal(oCondition.iNumParam, ReadLong())
                            ' Every condition is read in full so the stream stays aligned, but for
                            ' a repeated id only the first one is kept.
                            If Not oRecord.oConditions.ContainsKey(oCondition.idCondition) Then oRecord.AddCondition(oCondition.idCondition, oCondition)
                        Next
                    End If
                End If

                ' events: id byte, configuration byte, parameter word, mask word
                GetInfo(eTypeCommand.eGetRecordEvent, oRecord.idRecord)
                If WaitForBytes(2, fGlobalTimeout) Then
                    iDataLen = ReadWord()
                    If WaitForBytes(iDataLen, fGlobalTimeout) Then
                        ' An event is 6 bytes (1 + 1 + 2 + 2); e.g. iDataLen 14 gives (14 - 2) \ 6
                        ' = 2 events.
                        For i As Integer = 1 To (iDataLen - 2) \ 6
                            Dim idEvent As Integer = ReadByte()
                            Dim iBitConf As Integer = ReadByte()
                            Dim iParamNumber As Integer = ReadWord()
                            Dim iMask As Integer = ReadWord()
                            ' A non-zero parameter number makes a parameter event built from
                            ' configuration and mask. Otherwise the event is built from its id,
                            ' with bit 0 of the configuration byte passed as a number and bit 1 as
                            ' a flag.
                            If iParamNumber > 0 Then
                                oRecord.AddEventsRecord(iBitConf, iParamNumber, iMask)
                            Else
                                oRecord.AddEventsRecord(idEvent, iBitConf And 1, 0, 0, (iBitConf And 2) <> 0)
                            End If
                        Next
                    End If
                End If

                ' the monitor (tmrGetEntryCount_Tick) sets isExistFalseData of these records
                AddHandler oRecord.FalseDataDetected, AddressOf Record_FalseDataDetected
                ' This is the one-argument Add of the collection; dataRecords was already set when
                ' the record was created.
                oRecords.Add(oRecord)
            Next

            ' The new set is published only after every record id has been answered.
            oDataRecords = oRecords
            AddHandler oDataRecords.RecordsCountChanged, AddressOf RecordsCountChanged
            Return True
        Catch ex As Exception
            ' Any exception ends the read with False and leaves oDataRecords unchanged.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the configuration as the blocks of subcommands 10 (clear, then each record), 12, 14
    ''' and 16. bSendToDevice sends every block; otherwise the blocks are returned in listBlocks
    ''' (the *.dcfg file, see WriteToConfFile and LoadToConfFromFile). oRecords are the records
    ''' written, the stored ones (oDataRecords) when none are given.
    ''' </summary>
    Private Function SendConfiguration(ByVal bSendToDevice As Boolean, ByRef listBlocks As List(Of String), Optional ByVal oRecords As RecordsInfo = Nothing) As eResultProcess
        ' The blocks are kept in send order: the id-0 info block comes first, then the info,
        ' parameter, condition and event blocks of each record in turn.
        Dim oBlocks As New List(Of String)
        Try
            oBlocks.Add(ChrW(eTypeCommand.eSetRecordInfo) & ChrW(0))
            ' If no records are passed, the stored set is written.
            For Each oRecord As RecordInfo In If(oRecords, oDataRecords)
                Dim sBlock As New StringBuilder
                sBlock.Append(ChrW(eTypeCommand.eSetRecordInfo) & ChrW(oRecord.idRecord))
                sBlock.Append(WordToBytes(oRecord.iTimeSpan) & WordToBytes(oRecord.iBitsConf) & WordToBytes(oRecord.iDurationRecByCondition))
                sBlock.Append(WordToBytes(oRecord.iTimeBefore) & WordToBytes(oRecord.iTimeAfter) & ChrW(oRecord.SnapshotsCount And &HFF))
                ' The layout matches the subcommand 11 answer read in GetConfigOfRecords, except
                ' that the first-active time is always written as 0.
                sBlock.Append(LongToBytes(oRecord.iSnapshotsSize) & LongToBytes(oRecord.iRecordSize) & LongToBytes(0))
                oBlocks.Add(sBlock.ToString)

                sBlock.Clear()
                sBlock.Append(ChrW(eTypeCommand.eSetRecordParam) & ChrW(oRecord.idRecord))
                ' Parameters are sorted by their position key, so the words go out in the same
                ' order the parameter answer delivered them.
                For Each kvParam In oRecord.oNumParams.OrderBy(Function(x) x.Key)
                    sBlock.Append(WordToBytes(kvParam.Value))
                Next
                oBlocks.Add(sBlock.ToString)

                sBlock.Clear()
                sBlock.Append(ChrW(eTypeCommand.eSetRecordCond) & ChrW(oRecord.idRecord))
                For Each kvCondition In oRecord.oConditions.OrderBy(Function(x) x.Key)
                    With kvCondition.Value
                        ' The 12-byte layout mirrors the read loop, and the limits are converted
                        ' back from shown to internal values.
                        sBlock.Append(ChrW(.idCondition And &HFF) & WordToBytes(.iNumParam) & ChrW(.iBitsConf And &HFF))
                        sBlock.Append(LongToBytes(InternalOfValue(.iNumParam, .fLeftValue)) & LongToBytes(InternalOfValue(.iNumParam, .fRightValue)))
                    End With
                Next
                oBlocks.Add(sBlock.ToString)

                sBlock.Clear()
                sBlock.Append(ChrW(eTypeCommand.eSetRecordEvent) & ChrW(oRecord.idRecord))
                For Each oEvent In oRecord.oEventsInRec
                    ' A parameter event is written with id byte 0, which is exactly what makes
                    ' GetConfigOfRecords read it back as a parameter event.
                    sBlock.Append(ChrW(If(oEvent.ParamNumber > 0, 0, oEvent.id) And &HFF) & ChrW(oEvent.BitConfig And &HFF))
                    sBlock.Append(WordToBytes(oEvent.ParamNumber) & WordToBytes(oEvent.Mask))
                Next
                oBlocks.Add(sBlock.ToString)
            Next

            ' Sending stops at the first block that fails. The Return leaves listBlocks
            ' unassigned, so callers get blocks only on Correct.
            If bSendToDevice Then
                For Each sBlock As String In oBlocks
                    If SendDataToRegler(sBlock, True) <> 0 Then Return eResultProcess.WithError
                Next
            End If
            listBlocks = oBlocks
            Return eResultProcess.Correct
        Catch ex As Exception
            Return eResultProcess.WithError
        End Try
    End Function

    ''' <summary>
    ''' A 16-bit value becomes two characters, each holding one byte value, built from GetLow then
    ''' GetHigh of the value masked to 16 bits.
    ''' </summary>
    Private Shared Function WordToBytes(ByVal lValue As Integer) As String
        ' The mask keeps out-of-range input to 16 bits; e.g. -1 is handled as &HFFFF.
        Return ChrW(GetLow(lValue And &HFFFF)) & ChrW(GetHigh(lValue And &HFFFF))
    End Function

    ''' <summary>
    ''' A 32-bit value becomes four characters, low word first; e.g. &amp;H12345678 gives the words
    ''' &amp;H5678 then &amp;H1234.
    ''' </summary>
    Private Shared Function LongToBytes(ByVal lValue As Integer) As String
        ' The shift keeps the sign, but the mask removes it again; e.g. -2 gives the words &HFFFE
        ' and &HFFFF.
        Return WordToBytes(lValue And &HFFFF) & WordToBytes((lValue >> 16) And &HFFFF)
    End Function

    ''' <summary>Shown value of an internal value of the parameter (as NormValue).</summary>
    Private Shared Function ValueOfInternal(ByVal lNumber As Integer, ByVal lRawValue As Integer) As Double
        ' The internal value is mapped linearly from [fIntMin, fIntMax] onto [fParMin, fParMax].
        ' An index of 0 or less, a missing entry or an unscaled parameter returns the raw value
        ' unchanged.
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex <= 0 OrElse sParams(lIndex) Is Nothing Then Return lRawValue
        With sParams(lIndex)
            ' The equality test avoids division by zero. E.g. internal 0..1000 onto 0..100 turns
            ' raw 250 into 0 + 250 * 100 / 1000 = 25.
            If .bNorm And .fIntMax <> .fIntMin Then Return .fParMin + (lRawValue - .fIntMin) * (.fParMax - .fParMin) / (.fIntMax - .fIntMin)
        End With
        Return lRawValue
    End Function

    ''' <summary>Internal value of a shown value of the parameter (as UnnormValue).</summary>
    Private Shared Function InternalOfValue(ByVal lNumber As Integer, ByVal fValue As Double) As Integer
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex > 0 AndAlso sParams(lIndex) IsNot Nothing Then
            With sParams(lIndex)
                ' This is the inverse mapping, with Math.Round using banker's rounding; e.g. 25 on
                ' the range above gives 250, and an exact .5 result goes to the even integer.
                If .bNorm And .fParMax <> .fParMin Then Return CInt(Math.Round(.fIntMin + (fValue - .fParMin) * (.fIntMax - .fIntMin) / (.fParMax - .fParMin)))
            End With
        End If
        ' CInt throws OverflowException for values outside the Integer range; in SendConfiguration
        ' this is caught and turns into WithError.
        Return CInt(Math.Round(fValue))
    End Function

    ''' <summary>Number of values the parameter can take (internal range); 0 for an unknown number.</summary>
    Private Function CountParameterValues(ByVal oNumber As Object) As Integer
        Dim lNumber As Integer
        ' The number may arrive as any object, such as a grid cell, and is parsed from its string
        ' form; text that does not parse gives 0.
        If oNumber Is Nothing OrElse Not Integer.TryParse(CStr(oNumber), lNumber) Then Return 0
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex <= 0 OrElse sParams(lIndex) Is Nothing Then Return 0
        ' Both ends of the range count; e.g. fIntMin -100 and fIntMax 100 give 201.
        Return CInt(Math.Abs(sParams(lIndex).fIntMax - sParams(lIndex).fIntMin)) + 1
    End Function
#End Region

#Region "Comments"
    ''' <summary>sCodeCommentVersions is the answer of GetCommentsSettings: "count length".</summary>
    Private Sub SetCommentSettingsForDataloger(ByVal iDatalogerIndex As Integer, ByVal sCodeCommentVersions As String)
        ' The text is split on single spaces after trimming; e.g. "5 40" gives 5 comments of
        ' length 40, while "5  40" gives an empty second part and so 0 and 0.
        Dim sParts() As String = Split(Trim(sCodeCommentVersions), " ")
        Dim iCount, iLength As Integer
        ' If either number fails to parse, both are set to 0, so the count and length are always
        ' stored together.
        If sParts.Length < 2 OrElse Not Integer.TryParse(sParts(0), iCount) OrElse Not Integer.TryParse(sParts(1), iLength) Then
            iCount = 0 : iLength = 0
        End If
        oMainInfoOfDatalogers.SetCommentsCount(iDatalogerIndex, iCount)
        oMainInfoOfDatalogers.SetCommentLength(iDatalogerIndex, iLength)
    End Sub

    ''' <summary>
    ''' Item1: the text of the comment set last; Item2: the log, one line "time: text" per change.
    ''' The keys are the times of the changes, the values the comment ids.
    ''' </summary>
    Private Function GetTextComments(ByVal CommentChanges As Dictionary(Of String, Integer)) As Tuple(Of String, String)
        Dim oComments As List(Of ICommentSettings) = oMainInfoOfDatalogers.Comments()
        Dim sLog As New StringBuilder
        Dim sLast As String = String.Empty
        If CommentChanges IsNot Nothing Then
            For Each kvChange In CommentChanges
                Dim sText As String = String.Empty
                ' An id out of range, or one with no comment, still produces a log line with empty
                ' text.
                If oComments IsNot Nothing AndAlso kvChange.Value >= 0 AndAlso kvChange.Value < oComments.Count AndAlso oComments(kvChange.Value) IsNot Nothing Then
                    sText = oComments(kvChange.Value).sCommentText
                End If
                If sLog.Length > 0 Then sLog.Append(Environment.NewLine)
                sLog.Append(kvChange.Key & ": " & sText)
                ' Item1 is the text of whichever change the loop enumerates last, and it is empty
                ' when there are no changes.
                sLast = sText
            Next
        End If
        Return New Tuple(Of String, String)(sLast, sLog.ToString)
    End Function
#End Region

#Region "Write the downloaded samples"
    ''' <summary>Events are written to an extra text file when the record logs events.</summary>
    Private Function IsRequireNewDatalogger(ByVal iRecordId As Integer) As Boolean
        ' The record is looked up by "id" & number; an unknown id answers False.
        Dim oRecord As RecordInfo = oDataRecords("id" & iRecordId)
        If oRecord Is Nothing Then Return False
        Return oRecord.ActiveEventsInRecCount + oRecord.ActiveCustomEventsInRecCount > 0
    End Function

    ''' <summary>
    ''' Writes one block the unit sent (whole samples, as sInBuffer holds it after WaitForBytes)
    ''' to the recording (DataLoggerWriter or sDB); nothing is left over, so "" is returned. A sample is: time (long, the RTC format of ConvertToDate), event
    ''' id (byte), [milliseconds (word) for a ms record], one word per parameter, [event value
    ''' (word) from protocol 4 on]; see RecordInfo.GetCountByteInSample. A time going back starts
    ''' a new recording. bLastCall closes the recording ([TotalTime]).
    ''' </summary>
    Private Function WriteDataLoggerToFile(ByVal sAllRecords As String, ByVal iRecordId As Integer, ByVal bLastCall As Boolean) As String
        Dim oRecord As RecordInfo = oDataRecords("id" & iRecordId)
        Dim sBuffer As New StringBuilder(sAllRecords)
        Dim iParamsCount As Integer = oRecord.ParamsCount
        Dim bMs As Boolean = oRecord.iTimeUnit = DatalogerSettings.eTimeUnit.ms
        Dim iSampleSize As Integer = oRecord.GetCountByteInSample()
        ' The fallback size is the time long, the event byte and one word per parameter; e.g. 3
        ' parameters give 4 + 1 + 3 * 2 = 11.
        If iSampleSize <= 0 Then iSampleSize = 5 + iParamsCount * 2
        ' The parameter numbers are put in position-key order, the same order SendConfiguration
        ' sends them in, so column i belongs to lNumbers(i).
        Dim lNumbers() As Integer = oRecord.oNumParams.OrderBy(Function(x) x.Key).Select(Function(x) x.Value).ToArray()
        Dim wPos As Integer = 0
        Dim wDataLen As Integer = sBuffer.Length

        Try
            ' Only whole samples are processed; e.g. a size of 11 and 25 characters handles
            ' positions 0 and 11, and the last 3 characters are neither written nor handed back.
            Do While wPos + iSampleSize <= wDataLen
                Dim iPos As Integer = wPos
                Dim lTime As Integer = ReadLongFromStringBuilder(sBuffer, iPos) : iPos += 4
                Dim idEvent As Integer = ReadByteFromStringBuilder(sBuffer, iPos) : iPos += 1
                Dim dSample As Date = ConvertToDate(lTime)
                If bMs Then
                    dSample = dSample.AddMilliseconds(ReadWordFromStringBuilder(sBuffer, iPos)) : iPos += 2
                End If
                Dim fValues(iParamsCount - 1) As Double
                For i As Integer = 0 To iParamsCount - 1
                    Dim lRaw As Integer = ReadWordFromStringBuilder(sBuffer, iPos) : iPos += 2
                    ' signed parameters come as two's complement words
                    Dim lIndex As Integer = GetParamIndexOfNumber(lNumbers(i))
                    ' A parameter whose internal minimum is negative is read as a signed word;
                    ' e.g. 65535 becomes -1 before scaling.
                    If lIndex > 0 AndAlso sParams(lIndex) IsNot Nothing AndAlso sParams(lIndex).fIntMin < 0 AndAlso lRaw > 32767 Then lRaw -= 65536
                    fValues(i) = ValueOfInternal(lNumbers(i), lRaw)
                Next
                Dim lEventValue As Integer = 0
                ' The event value is read only if the sample has two bytes left after the
                ' parameters, so a sample without that field keeps 0.
                If iPos - wPos + 2 <= iSampleSize Then lEventValue = ReadWordFromStringBuilder(sBuffer, iPos)
                wPos += iSampleSize

                ' a time going back, or the first sample, starts a new recording section
                If bNewRec OrElse dSample < NewTime Then
                    ' The open section is closed only if one was started, so the first sample
                    ' writes no end.
                    If Not bNewRec Then WriteRecordingEnd()
                    StartTime = dSample
                    OldTime = dSample
                    NewTime = dSample
                    fRecTime = 0
                    WriteRecordingStart(oRecord, lNumbers, dSample)
                    bNewRec = False
                End If
                OldTime = NewTime
                NewTime = dSample
                ' This is the time since the section start in seconds; e.g. a sample 90.5 s after
                ' StartTime gives 90.5.
                fRecTime = (dSample - StartTime).TotalSeconds

                If bSaveInDBFile Then
                    ' One INSERT per sample into the RecordData table whose number
                    ' WriteRecordingStart stored in iTableNumber; the values are passed as command
                    ' parameters.
                    Using oCommand As SQLiteCommand = sDB.CreateCommand()
                        Dim sColumns As String = "TimeStamp, RealDate"
                        Dim sValues As String = "@TimeStamp, @RealDate"
                        For i As Integer = 0 To iParamsCount - 1
                            sColumns &= ", Parameter" & (i + 1)
                            sValues &= ", @P" & (i + 1)
                            oCommand.Parameters.AddWithValue("@P" & (i + 1), fValues(i))
                        Next
                        oCommand.CommandText = $"INSERT INTO {DatabaseTable.RecordData}{iTableNumber} ({sColumns}) VALUES ({sValues})"
                        oCommand.Parameters.AddWithValue("@TimeStamp", Math.Round(fRecTime, 3))
                        oCommand.Parameters.AddWithValue("@RealDate", dSample.ToOADate())
                        oCommand.ExecuteNonQuery()
                    End Using
                Else
                    ' Text line: elapsed seconds with three decimals, then the values separated by
                    ' tabs, all written with the invariant culture so the decimal point is always
                    ' a dot.
                    Dim sLine As New StringBuilder(fRecTime.ToString("0.000", CultureInfo.InvariantCulture))
                    For i As Integer = 0 To iParamsCount - 1
                        sLine.Append(vbTab & fValues(i).ToString(CultureInfo.InvariantCulture))
                    Next
                    DataLoggerWriter.WriteLine(sLine.ToString)
                End If

                If idEvent > 0 AndAlso DataLoggerWriterExtra IsNot Nothing Then
                    ' The header passed to the extra writer carries the start time of the current
                    ' section.
                    DataLoggerWriterExtra.AddHeader("[Events]" & Environment.NewLine & StartTime.ToString("#yyyy-MM-dd#, #HH:mm:ss#"))
                    iEventNumInFile += 1
                    ' An id that EventsInRec does not define is written as its number.
                    Dim sEventName As String = If([Enum].IsDefined(GetType(EventsInRec), idEvent), [Enum].GetName(GetType(EventsInRec), idEvent), CStr(idEvent))
                    DataLoggerWriterExtra.WriteLine(iEventNumInFile & vbTab & dSample.ToString("yyyy-MM-dd HH:mm:ss.fff") & vbTab & fRecTime.ToString("0.000", CultureInfo.InvariantCulture) & vbTab & sEventName & If(lEventValue <> 0, vbTab & lEventValue, ""))
                End If
            Loop
        Catch ex As Exception
            ' An exception stops the loop; the rest of the block is skipped, but a last call still
            ' closes the open section below.
            MsgBox(ex.Message)
        End Try

        ' A section is closed only when at least one sample started it.
        If bLastCall AndAlso Not bNewRec Then WriteRecordingEnd()
        Return String.Empty
    End Function

    ''' <summary>Header of a recording section: rec text or RecordInfo/RecordParams/RecordData tables.</summary>
    Private Sub WriteRecordingStart(ByVal oRecord As RecordInfo, ByVal lNumbers() As Integer, ByVal dStart As Date)
        Dim sComment As String = String.Empty
        If CollCommentChanges IsNot Nothing Then
            Dim oChanges As New Dictionary(Of String, Integer)
            ' Each section adds one entry, the section start time mapped to the record's comment
            ' id, for GetTextComments to turn into text.
            oChanges(dStart.ToString("yyyy-MM-dd HH:mm:ss")) = oRecord.idComment
            CollCommentChanges.Add(CollCommentChanges.Count + 1, oChanges)
        End If

        If bSaveInDBFile Then
            Dim oInfo As New Dictionary(Of String, Object)
            oInfo.Add("@RecordingTime", GetInvariantTimeString(dStart))
            oInfo.Add("@XAxis", 1)
            oInfo.Add("@DisplayStart", 0)
            oInfo.Add("@SoftwareVersion", sProperties.sSoftwareVersionName)
            oInfo.Add("@System", sProperties.sSystemName)
            oInfo.Add("@Comment", sComment)
            oInfo.Add("@TotalTime", 0)
            oInfo.Add("@ParFile", Path.GetFileNameWithoutExtension(sDataLoggerFile))
            InsertInTable(DatabaseTable.RecordInfo, oInfo, sDB)
            ' the record number of the tables is the id of the new RecordInfo row
            Using oCommand As SQLiteCommand = sDB.CreateCommand()
                oCommand.CommandText = "SELECT last_insert_rowid()"
                ' last_insert_rowid answers for the connection, so it must follow the RecordInfo
                ' insert on the same sDB. That row id becomes the suffix of this section's
                ' RecordParams and RecordData tables.
                iTableNumber = CInt(oCommand.ExecuteScalar())
            End Using
            CreateTableParams(iTableNumber, sDB)
            For Each lNumber As Integer In lNumbers
                Dim oParam As New Dictionary(Of String, Object)
                Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
                oParam.Add("@ParNumber", lNumber)
                If lIndex > 0 AndAlso sParams(lIndex) IsNot Nothing Then
                    With sParams(lIndex)
                        oParam.Add("@ParName", .sOriginalName)
                        oParam.Add("@Unit", .sUnit)
                        ' The graph range is set equal to the parameter range.
                        oParam.Add("@GraphMin", .fParMin)
                        oParam.Add("@GraphMax", .fParMax)
                        oParam.Add("@ParMin", .fParMin)
                        oParam.Add("@ParMax", .fParMax)
                        oParam.Add("@Format", .sFormat)
                    End With
                Else
                    ' An unknown parameter number is stored with the number as its name and no
                    ' other details.
                    oParam.Add("@ParName", CStr(lNumber))
                End If
                oParam.Add("@Selected", 1)
                oParam.Add("@Visible", 1)
                InsertInTable(DatabaseTable.RecordParams & iTableNumber, oParam, sDB)
            Next
            ' At least one data column is created, even for a record with no parameters.
            CreateRecDBTableRecordData(iTableNumber, Math.Max(1, lNumbers.Length), sDB, 0)
        Else
            ' A text section is [RecordingTime], [Parameter] with one line per parameter, then
            ' [Data] followed by the sample lines; WriteRecordingEnd adds [TotalTime].
            DataLoggerWriter.WriteLine("[RecordingTime]")
            DataLoggerWriter.WriteLine(dStart.ToString("#yyyy-MM-dd#, #HH:mm:ss#"))
            DataLoggerWriter.WriteLine("[Parameter]")
            For Each lNumber As Integer In lNumbers
                Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
                If lIndex > 0 AndAlso sParams(lIndex) IsNot Nothing Then
                    With sParams(lIndex)
                        ' Fields: number, quoted name, quoted unit, min and max twice (graph and
                        ' parameter range), quoted format.
                        DataLoggerWriter.WriteLine(String.Join(",", { .lNumber.ToString, """" & .sOriginalName & """", """" & .sUnit & """",
                                                   .fParMin.ToString(CultureInfo.InvariantCulture), .fParMax.ToString(CultureInfo.InvariantCulture),
                                                   .fParMin.ToString(CultureInfo.InvariantCulture), .fParMax.ToString(CultureInfo.InvariantCulture), """" & .sFormat & """"}))
                    End With
                Else
                    ' For an unknown number the name is the number, the unit and format are empty,
                    ' and all four limits are 0.
                    DataLoggerWriter.WriteLine(lNumber & ",""" & lNumber & """,""""," & "0,0,0,0,""""")
                End If
            Next
            DataLoggerWriter.WriteLine("[Data]")
        End If
        bInitSaveFile = True
    End Sub

    ''' <summary>End of a recording section: [TotalTime], or TotalTime and the indexes in the database.</summary>
    Private Sub WriteRecordingEnd()
        If bSaveInDBFile Then
            ' Only the RecordInfo row of the current section (id = iTableNumber) gets its total
            ' time, rounded to milliseconds.
            UpdateTable(DatabaseTable.RecordInfo, New (String, Object)() {("@TotalTime", Math.Round(fRecTime, 3).ToString(CultureInfo.InvariantCulture))}, sDB, $"update {DatabaseTable.RecordInfo} set TotalTime=@TotalTime  where id=" & iTableNumber.ToString())
            ' The indexes are built once the section's data rows have all been inserted.
            CreateRecDBIndex(iTableNumber, sDB)
        Else
            DataLoggerWriter.Write("[TotalTime]" & vbNewLine & Format(fRecTime, "0.000") & vbNewLine)
        End If
    End Sub

    ''' <summary>Ctrl+E (development): writes one read of the selected record (GetDataLoggerSampleData) to the recording file.</summary>
    Private Sub ReadDataLoggerSample(ByVal oSampleData As Object)
        ' A Nothing result becomes an empty string, which writes no samples.
        Dim sSample As String = CStr(If(oSampleData, ""))
        ' runs on the task; the grid, the file name and the writer belong to the window
        Me.Invoke(Sub()
                      ' The record id comes from column 0 of the selected grid row.
                      Dim iRecordId As Integer = CInt(FlxRecordInfo(FlxRecordInfo.Row, 0))
                      Dim bSaveInDB As Boolean = bSaveInDBFile
                      ' This sample is always written as text; the database setting is restored in
                      ' Finally, even when writing fails.
                      bSaveInDBFile = False
                      ' Resetting the shared section state makes the first sample open a new
                      ' section.
                      NewTime = DateTime.MinValue : OldTime = DateTime.MinValue : StartTime = DateTime.MinValue
                      fRecTime = 0 : bNewRec = True : iEventNumInFile = 0 : bInitSaveFile = False
                      sDataLoggerFile = sExportPath & GetFileName(eTypeRecords.Base) & sFileExtensionByDefault
                      ' Any existing file with this name is overwritten, using the system's
                      ' default ANSI encoding.
                      DataLoggerWriter = New StreamWriter(sDataLoggerFile, False, Encoding.Default)
                      Try
                          ' With bLastCall True, the section is closed within this same call,
                          ' before the writer is closed.
                          WriteDataLoggerToFile(sSample, iRecordId, True)
                      Finally
                          DataLoggerWriter.Close()
                          bSaveInDBFile = bSaveInDB
                      End Try
                  End Sub)
    End Sub

    Private Sub AuslesenDataFehler(ByVal oTaskDone As Task)
        ' The innermost exception's message is shown; a task with no exception shows the text
        ' alone.
        Dim sMsg As String = If(oTaskDone.Exception IsNot Nothing, oTaskDone.Exception.GetBaseException.Message, "")
        ' BeginInvoke posts the message box to the window's thread without waiting for it.
        Me.BeginInvoke(Sub() NORROLIXMsgBox(sLanguage(484) & Environment.NewLine & sMsg, vbOKOnly Or vbExclamation, sMessageTitle, -1))
    End Sub

    Private Sub AuslesenDataFinished(ByVal oTaskDone As Task)
        Me.BeginInvoke(Sub() NORROLIXMsgBox(sLanguage(1802), vbInformation, sMessageTitle, -1))
    End Sub
#End Region

#Region "Development: logger dump files (cmdReadFile)"
    ''' <summary>Takes the segment sizes of the dump header into the logger information.</summary>
    Private Sub SetDataLoggerInfoFromInfo(ByRef oInfo As DataLoggerInfo, ByVal oHeaderInfo As Tuple(Of String, Integer()))
        ' A missing header or missing sizes leaves oInfo unchanged.
        If oHeaderInfo Is Nothing OrElse oHeaderInfo.Item2 Is Nothing Then Exit Sub
        ' The record count can only grow to the number of segments in the header, never shrink.
        oInfo.iMaxCountRecords = CShort(Math.Max(oInfo.iMaxCountRecords, oHeaderInfo.Item2.Length))
        ' The flash segment size becomes the largest size in the header.
        If oHeaderInfo.Item2.Length > 0 Then oInfo.iSizeSegmOfFlash = oHeaderInfo.Item2.Max()
    End Sub

    ''' <summary>
    ''' Reads one record configuration from the front of sBuffer (the layout of the answer to
    ''' subcommand 11, then the parameter count byte and the parameter words) and removes it.
    ''' </summary>
    Private Sub SetDataToDataLoggerObject(ByVal oRecord As RecordInfo, ByVal sBuffer As StringBuilder)
        ' iPos counts the bytes read with the field widths 1, 2 five times, 1, 4 three times, then
        ' the count byte and two bytes per parameter. Exactly that many characters are then
        ' removed from the front.
        Dim iPos As Integer = 0
        oRecord.dataRecords = oDataRecords
        oRecord.idRecord = ReadBuffer(iPos, 1)
        oRecord.iTimeSpan = ReadBuffer(iPos, 2)
        oRecord.iBitsConf = ReadBuffer(iPos, 2)
        oRecord.iDurationRecByCondition = ReadBuffer(iPos, 2)
        oRecord.iTimeBefore = ReadBuffer(iPos, 2)
        oRecord.iTimeAfter = ReadBuffer(iPos, 2)
        oRecord.SnapshotsCount = ReadBuffer(iPos, 1)
        oRecord.iSnapshotsSize = ReadBuffer(iPos, 4)
        oRecord.iRecordSize = ReadBuffer(iPos, 4)
        Dim lFirstActive As Integer = ReadBuffer(iPos, 4)
        ' As in GetConfigOfRecords, 0 means the OLE automation base date.
        oRecord.TimeFirstActive = If(lFirstActive = 0, Date.FromOADate(0), ConvertToDate(lFirstActive))
        Dim iCount As Integer = ReadBuffer(iPos, 1)
        For i As Integer = 1 To iCount
            oRecord.AddParam(i, ReadBuffer(iPos, 2))
        Next
        ' Math.Min keeps Remove within the buffer when fewer characters were present than iPos
        ' counts.
        sBuffer.Remove(0, Math.Min(iPos, sBuffer.Length))
    End Sub

    Private Sub AddRowToInGrid(ByVal oRecord As RecordInfo)
        ' The whole list is rebuilt from oDataRecords on the window thread, whatever record is
        ' passed in.
        Me.BeginInvoke(Sub() SetRecordsInfoInList(oDataRecords, False))
    End Sub
#End Region

#Region "Record context menu"
    ''' <summary>Reads the recorded data of the record (the same as cmdGetSample).</summary>
    Private Sub ShowSnapshotEvents(ByVal RecordId As Integer)
        ' Only the record id is passed, so the other arguments keep their defaults.
        GetDataLoggerSampleDataExecute(RecordId)
    End Sub

    ''' <summary>Reads the recorded data of the record into a recording database (*.recdb).</summary>
    Private Sub StartProcessSnapshotFileToDB(ByVal RecordId As Integer)
        ' The third argument selects the database output.
        GetDataLoggerSampleDataExecute(RecordId, 0, True)
    End Sub

    ''' <summary>Deletes the data of the record in the unit (restart of the record).</summary>
    Private Sub DeleteSnapshotOnRecord(ByVal RecordId As Integer)
        RestartRecord(RecordId)
    End Sub

    ''' <summary>Edit mode: starts editing the sample period of the record.</summary>
    Private Sub ChangeRecordInfo(ByVal RecordId As Integer)
        ' Only rows below the fixed header are searched, and the first row whose record column
        ' matches as text is used.
        For iRow As Integer = FlxRecordInfo.Rows.Fixed To FlxRecordInfo.Rows.Count - 1
            If CStr(FlxRecordInfo(iRow, RecPos.Record)) = CStr(RecordId) Then
                FlxRecordInfo.Select(iRow, RecPos.TimeSpan)
                ' Editing opens directly in the sample period column of that row.
                FlxRecordInfo.StartEditing(iRow, RecPos.TimeSpan)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Development: saves the configuration of the records as *.dcfg beside the recordings.</summary>
    Private Sub BackUpRecordSettings()
        Dim listBlocks As List(Of String) = Nothing
        ' False builds the blocks without sending them to the unit.
        If SendConfiguration(False, listBlocks) = eResultProcess.Correct Then
            If WriteToConfFile(listBlocks) Then
                ' 64 is the information icon; a successful save returns here so the error message
                ' below is skipped.
                NORROLIXMsgBox(sLanguage(1876), 64, sMessageTitle, -1)
                Exit Sub
            End If
        End If
        ' Reached when either building or writing the blocks fails; 16 is the critical icon.
        NORROLIXMsgBox(sLanguage(1738), 16, sMessageTitle, -1)
    End Sub

    ''' <summary>Duration of a record (CalcDurationbyRecord) in the text form of this window.</summary>
    Private Function ConvertDurationToDHMS(ByVal oDuration As TimeAndUnit) As String
        ' A missing duration gives an empty string.
        If oDuration Is Nothing Then Return String.Empty
        Select Case oDuration.eUnit
            Case DatalogerSettings.eTimeUnit.ms
                Return DatalogerSettings.ConvertTimeToDHMS(TimeSpan.FromMilliseconds(oDuration.fTime))
            Case DatalogerSettings.eTimeUnit.min
                Return DatalogerSettings.ConvertTimeToDHMS(TimeSpan.FromMinutes(oDuration.fTime))
            Case DatalogerSettings.eTimeUnit.h
                Return DatalogerSettings.ConvertTimeToDHMS(TimeSpan.FromHours(oDuration.fTime))
            Case DatalogerSettings.eTimeUnit.d
                Return DatalogerSettings.ConvertTimeToDHMS(TimeSpan.FromDays(oDuration.fTime))
            Case Else
                ' Seconds and any unit not listed above land here; e.g. 90 min becomes
                ' TimeSpan.FromMinutes(90), that is 1 h 30 min.
                Return DatalogerSettings.ConvertTimeToDHMS(TimeSpan.FromSeconds(oDuration.fTime))
        End Select
    End Function
#End Region

End Class
