' Builds, sends and parses the request and reply exchanges with a connected data logger, and
' switches the form between viewing and editing record configuration. Every request goes out as
' "[" followed by a two-byte length, the payload and a two-byte checksum, through GetInfo,
' GetInfoByDataRange, GetInfoByComment, SendDataWithSubCommandToRegler or SendDataToRegler. Each
' reader then waits for a two-byte length word, waits for that many bytes and reads fields in a
' fixed order with ReadByte, ReadWord and ReadLong, so a reply must be fully read before the next
' request is sent. GetInfoRecordLogger fills the shared oDataLoggerInfo. Its iVersOfProtocol later
' selects the reply layouts in GetSizeRecord and GetSizeRecordNew, and its oBitsInfo describes the
' bit fields of record configurations. Most failures become zero tuples, -1 codes, empty strings
' or the OLE Automation zero date rather than exceptions.
Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

    ''' <summary>
    ''' Sends info subcommand 0, replaces oDataLoggerInfo with a newly decoded capability block,
    ''' then makes two more requests on top of it: the last record date and the allowed events.
    ''' Returns False on a timeout, on an exception, or when a capacity check below finds a zero.
    ''' After such a check fails, parsing still continues to the end, and the method then returns
    ''' False.
    ''' </summary>
    Private Function GetInfoRecordLogger(ByVal isDatalogerWithPriority As Boolean) As Boolean
        Dim lTimeout As Integer
        Dim iDataLen As Integer

        ' A reply longer than this many bytes is treated as the extended layout, which carries a
        ' protocol version and extra fields. A reply of 20 bytes or fewer is decoded as protocol
        ' 0.
        Const iReadByteCount As Integer = 20
        Dim bSuccess As Boolean = True
        Dim bUSB As Boolean

        Try
            GetInfo(0)
            ' A timeout on either the length word or the body throws InvalidOperationException
            ' with sLanguage(491), which the first Catch shows in a message box.
            If WaitForBytes(2, fGlobalTimeout) Then
                iDataLen = ReadWord()
                If iDataLen > iReadByteCount Then bUSB = True 'USB
                If Not WaitForBytes(iDataLen, fGlobalTimeout) Then
                    Throw New System.InvalidOperationException(sLanguage(491))
                End If
            Else
                Throw New System.InvalidOperationException(sLanguage(491))
            End If

            ' A new object is built on every call, so the previous oDataLoggerInfo is replaced
            ' rather than updated.
            oDataLoggerInfo = New DataLoggerInfo(Date.FromOADate(0))

            With oDataLoggerInfo
                ' Fields arrive in a fixed order: five single bytes, three four-byte values read
                ' with ReadLong, then one flag byte. Reordering these reads shifts every later
                ' field.
                .iMaxCountRecords = ReadByte()
                If .iMaxCountRecords = 0 Then bSuccess = False

                .iMaxCountParamsInRec = ReadByte()
                If .iMaxCountParamsInRec = 0 Then bSuccess = False

                .iMaxCountConditions = ReadByte()
                .iMaxCountEventsInRec = ReadByte()
                .iCountCustomEvents = ReadByte()

                .iSizeOfRam = ReadLong()
                .iSizeOfFlash = ReadLong()
                .iSizeofUSB = ReadLong()

                Dim bytFlash As Integer = ReadByte()

                ' Mask 4 (bit 2) of the flag byte marks USB support. Bits 0–1 give the flash type
                ' in the short layout, and the extended layout reads a second field through
                ' GetValueFromBits(bytFlash, 3, 2).
                .bUsbSupport = (bytFlash And 4) <> 0

                ' Runs before the version-dependent AddNewTimeSpan and RemoveTimeSpanByCondition
                ' calls below, which change the list it sets up.
                DatalogerSettings.SetTimeSpanList()

                If bUSB Then
                    .iVersOfProtocol = ReadByte()
                    ' While DatalogerVersion is still negative it takes this logger's protocol
                    ' version; otherwise the existing value is kept.
                    If oMainInfoOfDatalogers.DatalogerVersion < 0 Then oMainInfoOfDatalogers.DatalogerVersion = .iVersOfProtocol
                    If .iVersOfProtocol > 5 Then

                    End If

                    If .iVersOfProtocol > 0 Then
                        ' Maps the code to the shortest allowed time span; for example, code 2
                        ' gives 500 ms. Any value outside 0–3 leaves iAllowIndexOfTimespan as the
                        ' constructor set it.
                        Select Case GetValueFromBits(bytFlash, 3, 2)
                            Case 0
                                .iAllowIndexOfTimespan = TimeSpan.FromMilliseconds(0)
                            Case 1
                                .iAllowIndexOfTimespan = TimeSpan.FromMilliseconds(250)
                            Case 2
                                .iAllowIndexOfTimespan = TimeSpan.FromMilliseconds(500)
                            Case 3
                                .iAllowIndexOfTimespan = TimeSpan.FromSeconds(1)
                        End Select
                        ' Protocol 2 and above add a 65535-second entry to the time-span list.
                        If .iVersOfProtocol > 1 Then DatalogerSettings.AddNewTimeSpan(65535, DatalogerSettings.eTimeUnit.s)
                        ' Describes the record configuration word for protocol 1 and above. The
                        ' pairs follow on without gaps: each first argument equals the previous
                        ' pair's two arguments added together, from (0, 1) up to (11, 4).
                        ' GetValueOfBits with TypeOfRecord later relies on this table.
                        .oBitsInfo.Clear()
                        .oBitsInfo.Add(eBitsConfiguration.Ring, New BitInfo(0, 1))
                        .oBitsInfo.Add(eBitsConfiguration.TypeMemory, New BitInfo(1, 2))
                        .oBitsInfo.Add(eBitsConfiguration.TimeUnit, New BitInfo(3, 2))
                        .oBitsInfo.Add(eBitsConfiguration.ConditionsOff, New BitInfo(5, 1))
                        .oBitsInfo.Add(eBitsConfiguration.Level, New BitInfo(6, 3))
                        .oBitsInfo.Add(eBitsConfiguration.TypeOfRecord, New BitInfo(9, 2))
                        .oBitsInfo.Add(eBitsConfiguration.CommentId, New BitInfo(11, 4))

                        ' With no RAM, the time span equal to the allowed minimum is removed from
                        ' the list.
                        If .iSizeOfRam = 0 Then DatalogerSettings.RemoveTimeSpanByCondition(.iAllowIndexOfTimespan)
                        ' This byte is always part of the extended reply, so it is read even when
                        ' iMaxCountConditions is zero; in that case it is then forced to 0.
                        .iMaxCountRecords_1 = ReadByte()
                        If .iMaxCountConditions = 0 Then .iMaxCountRecords_1 = 0

                        ' In the extended layout a logger with neither RAM nor flash fails. The
                        ' segment-size ReadLong still runs afterwards, so the stream stays
                        ' aligned.
                        If .iSizeOfRam = 0 And .iSizeOfFlash = 0 Then bSuccess = False
                        .iSizeSegmOfFlash = ReadLong()
                    Else
                        ' Reached only when the version byte is 0 or negative, so this turns
                        ' negatives into 0 and lets the protocol-0 block below apply.
                        If .iVersOfProtocol <= 1 Then .iVersOfProtocol = 0
                    End If
                Else
                    ' The short layout has no segment-size field. Instead, the low two bits of the
                    ' flag byte name an eFlashType member; for example, bytFlash = 6 gives
                    ' "type2", and that parsed value is stored in iSizeSegmOfFlash.
                    .iSizeSegmOfFlash = DirectCast([Enum].Parse(GetType(eFlashType), "type" & (bytFlash And 3)), eFlashType)
                    .iVersOfProtocol = 0
                End If

                ' Protocol 0 uses a one-second minimum and a shorter layout with no time-unit,
                ' record-type or comment fields. Here eBitsConfiguration.TimeSpan occupies (3, 5),
                ' so ConditionsOff and Level sit higher than in the protocol 1 table.
                If .iVersOfProtocol = 0 Then
                    .iAllowIndexOfTimespan = TimeSpan.FromSeconds(1)
                    .oBitsInfo.Clear()
                    .oBitsInfo.Add(eBitsConfiguration.Ring, New BitInfo(0, 1))
                    .oBitsInfo.Add(eBitsConfiguration.TypeMemory, New BitInfo(1, 2))
                    .oBitsInfo.Add(eBitsConfiguration.TimeSpan, New BitInfo(3, 5))
                    .oBitsInfo.Add(eBitsConfiguration.ConditionsOff, New BitInfo(8, 1))
                    .oBitsInfo.Add(eBitsConfiguration.Level, New BitInfo(9, 3))
                End If

                ' Protocol 0 requires RAM; later protocols need only RAM or flash.
                If .iSizeOfRam = 0 Then
                    If .iVersOfProtocol = 0 Then bSuccess = False
                End If

                ' Each follow-up call sends its own request, so it must come after every byte of
                ' the info reply has been read.
                GetDateLastLoadRecord()

                ' When both event counts are zero, the allowed list is cleared instead of asking
                ' the logger.
                If .iMaxCountEventsInRec = 0 And .iCountCustomEvents = 0 Then
                    oDataLoggerInfo.oAllowedEventsInRec.Clear()
                Else
                    GetAllowedEventsInRec()
                End If
            End With
        Catch ex As System.InvalidOperationException
            ' Only the timeouts thrown above reach the user as a message; any other exception just
            ' yields False.
            MsgBox(ex.Message)
            bSuccess = False
        Catch ex As Exception
            bSuccess = False
        End Try

        Return bSuccess
    End Function

    ''' <summary>
    ''' Subcommand 4 returns a four-byte timestamp, which is converted with ConvertToDate. A timeout
    ''' on either wait, or any exception, stores the OLE Automation zero date in TimeLastRecord
    ''' instead.
    ''' </summary>
    Private Sub GetDateLastLoadRecord()
        Dim lDataLen As Integer

        GetInfo(4)
        Try
            If WaitForBytes(2, fGlobalTimeout) Then
                lDataLen = ReadWord()
                If WaitForBytes(lDataLen, fGlobalTimeout) Then
                    oDataLoggerInfo.TimeLastRecord = ConvertToDate(ReadLong())
                Else
                    oDataLoggerInfo.TimeLastRecord = Date.FromOADate(0)
                End If
            Else
                oDataLoggerInfo.TimeLastRecord = Date.FromOADate(0)
            End If

        Catch ex As Exception
            oDataLoggerInfo.TimeLastRecord = Date.FromOADate(0)
        End Try
    End Sub

    Private Function GetAllowEventsByBit() As Byte()
        Dim lDataLen As Integer
        ' Starts as 32 zeros, which is also what the caller gets unless the reply's length word is
        ' exactly 34.
        Dim byAllowEvents() As Byte = Enumerable.Repeat(Of Byte)(0, 32).ToArray
        GetInfo(5)

        If WaitForBytes(2, fGlobalTimeout) Then
            lDataLen = ReadWord()
            If WaitForBytes(lDataLen, fGlobalTimeout) Then
                ' Only a 34-byte body is accepted, and only its first 32 bytes are read here.
                If lDataLen = 34 Then
                    For lCounter As Integer = 0 To byAllowEvents.Length - 1
                        byAllowEvents(lCounter) = ReadByte()
                    Next

                    Return byAllowEvents
                End If
            End If
        End If
        Return byAllowEvents
    End Function

    Private Sub GetAllowEventsById(ByVal idEvent As Integer)
        ' GetInfo sends the id only when it is non-zero, so idEvent 0 produces the same bare
        ' subcommand-5 request as GetAllowEventsByBit.
        GetInfo(5, idEvent)
        If WaitForBytes(2, fGlobalTimeout) Then
            ' Only one byte after the wait is checked: 0 means the event is allowed, and its id is
            ' appended to oAllowedEventsInRec.
            If ReadByte() = 0 Then oDataLoggerInfo.oAllowedEventsInRec.Add(idEvent)
        End If
    End Sub

    ''' <summary>
    ''' Asks subcommand 20 for a record's repeat settings on protocol 5 and above; older loggers get
    ''' (0, 0, 0, 0) without any request being sent. Snapshot records return (msec byte, cycles
    ''' word, events word, version byte); other records return only the first two values, with the
    ''' rest set to 0.
    ''' </summary>
    Private Function GetSizeRecordNew(ByVal iNumRecord As Integer) As Tuple(Of Integer, Integer, Integer, Integer)
        Dim iDataLen As Integer
        Dim iCountRepeatMsec As Integer
        Dim iCountRepeatCycles As Integer
        Dim iRepeatEvents As Integer
        Dim iVersOfProtocol As Integer

        iVersOfProtocol = oDataLoggerInfo.iVersOfProtocol

        If iVersOfProtocol > 4 Then
            GetInfo(20, iNumRecord)
        Else
            Return New Tuple(Of Integer, Integer, Integer, Integer)(0, 0, 0, 0)
        End If
        ' The record must already be in oDataRecords under "id" & iNumRecord, for example "id3".
        ' Its TypeOfRecord bits decide how the reply is read.
        Dim oRecordInfo As RecordInfo = oDataRecords.item("id" & iNumRecord)

        If WaitForBytes(2, fGlobalTimeout) Then
            iDataLen = ReadWord()
            If WaitForBytes(iDataLen, fGlobalTimeout) Then
                If GetValueOfBits(oRecordInfo.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots Then
                    iCountRepeatMsec = ReadByte()
                    iCountRepeatCycles = ReadWord()
                    iRepeatEvents = ReadWord()
                    iVersOfProtocol = ReadByte()

                    Return New Tuple(Of Integer, Integer, Integer, Integer)(iCountRepeatMsec, iCountRepeatCycles, iRepeatEvents, iVersOfProtocol)
                Else
                    iCountRepeatMsec = ReadByte()
                    iCountRepeatCycles = ReadWord()

                    Return New Tuple(Of Integer, Integer, Integer, Integer)(iCountRepeatMsec, iCountRepeatCycles, 0, 0)
                End If
            Else
                Return New Tuple(Of Integer, Integer, Integer, Integer)(0, 0, 0, 0)
            End If
        Else
            Return New Tuple(Of Integer, Integer, Integer, Integer)(0, 0, 0, 0)
        End If
    End Function

    ''' <summary>
    ''' Returns (msec, cycles, events), or (0, 0, 0) after any timeout.
    ''' </summary>
    Private Function GetSizeRecord(ByVal iNumRecord As Integer) As Tuple(Of Integer, Integer, Integer)
        Dim iDataLen As Integer
        Dim iCountRepeatMsec As Integer
        Dim iCountRepeatCycles As Integer
        Dim iRepeatEvents As Integer

        ' Protocol above 2 uses subcommand 9 with a word-wide msec field. Protocol 0–2 uses
        ' subcommand 2 with a byte-wide one.
        Select Case oDataLoggerInfo.iVersOfProtocol
            Case Is > 2
                GetInfo(9, iNumRecord)
            Case Else
                GetInfo(2, iNumRecord)
        End Select
        Dim oRecordInfo As RecordInfo = oDataRecords.item("id" & iNumRecord)

        If WaitForBytes(2, fGlobalTimeout) Then
            iDataLen = ReadWord()
            If WaitForBytes(iDataLen, fGlobalTimeout) Then
                ' Reply layouts by protocol. Protocol 3 and above: snapshots send word, word,
                ' byte, and other records send one word. Protocols 1–2: snapshots send byte, word,
                ' byte, and other records send one byte. Protocol 0 sends one byte, with no
                ' record-type check. Fields not sent are returned as 0.
                Select Case oDataLoggerInfo.iVersOfProtocol
                    Case Is > 2
                        If GetValueOfBits(oRecordInfo.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots Then
                            iCountRepeatMsec = ReadWord()
                            iCountRepeatCycles = ReadWord()
                            iRepeatEvents = ReadByte()

                            Return New Tuple(Of Integer, Integer, Integer)(iCountRepeatMsec, iCountRepeatCycles, iRepeatEvents)
                        Else
                            iCountRepeatMsec = ReadWord()

                            Return New Tuple(Of Integer, Integer, Integer)(iCountRepeatMsec, 0, 0)
                        End If
                    Case Is > 0
                        If GetValueOfBits(oRecordInfo.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots Then
                            iCountRepeatMsec = ReadByte()
                            iCountRepeatCycles = ReadWord()
                            iRepeatEvents = ReadByte()

                            Return New Tuple(Of Integer, Integer, Integer)(iCountRepeatMsec, iCountRepeatCycles, iRepeatEvents)
                        Else
                            iCountRepeatMsec = ReadByte()

                            Return New Tuple(Of Integer, Integer, Integer)(iCountRepeatMsec, 0, 0)
                        End If
                    Case Else
                        iCountRepeatMsec = ReadByte()

                        Return New Tuple(Of Integer, Integer, Integer)(iCountRepeatMsec, 0, 0)
                End Select
            Else
                Return New Tuple(Of Integer, Integer, Integer)(0, 0, 0)
            End If
        Else
            Return New Tuple(Of Integer, Integer, Integer)(0, 0, 0)
        End If
    End Function

    ''' <summary>
    ''' Subcommand 7 asks about one snapshot of a record. The reply is a four-byte date followed by
    ''' a status byte. Status 0–3 comes back as that code with the zero date; any other status comes
    ''' back as -1 with the decoded date. Timeouts and exceptions return (0, zero date), the same
    ''' tuple as status 0.
    ''' </summary>
    Private Function GetLastDateSnapShot(ByVal idRecord As Integer, ByVal idSnapshot As Integer) As Tuple(Of Integer, DateTime)
        Dim lDataLen As Integer
        Dim iDateLastLoadSnapshot As Integer

        GetInfo(7, idRecord, idSnapshot)
        Try
            If WaitForBytes(2, fGlobalTimeout) Then
                lDataLen = ReadWord()
                If WaitForBytes(lDataLen, fGlobalTimeout) Then
                    iDateLastLoadSnapshot = ReadLong()

                    Select Case ReadByte()
                        Case 0
                            Return New Tuple(Of Integer, DateTime)(0, Date.FromOADate(0))
                        Case 1
                            Return New Tuple(Of Integer, DateTime)(1, Date.FromOADate(0))
                        Case 2
                            Return New Tuple(Of Integer, DateTime)(2, Date.FromOADate(0))
                        Case 3
                            Return New Tuple(Of Integer, DateTime)(3, Date.FromOADate(0))
                        Case Else
                            Return New Tuple(Of Integer, DateTime)(-1, ConvertToDate(iDateLastLoadSnapshot))
                    End Select
                Else
                    Return New Tuple(Of Integer, DateTime)(0, Date.FromOADate(0))
                End If
            Else
                Return New Tuple(Of Integer, DateTime)(0, Date.FromOADate(0))
            End If
        Catch ex As Exception
            Return New Tuple(Of Integer, DateTime)(0, Date.FromOADate(0))
        End Try
    End Function

    ''' <summary>
    ''' The frame is "[", the length low and high parts, the payload, then the checksum low and high
    ''' parts. The payload is the subcommand alone, or subcommand, record id and snapshot index when
    ''' the record id is non-zero. For Integer, Nothing equals 0, so record id 0 falls back to the
    ''' one-value form and drops any snapshot index passed with it.
    ''' </summary>
    Private Sub GetInfo(ByVal lSubCommand As Integer, Optional ByVal lidRecord As Integer = Nothing, Optional ByVal lSnapShotIndex As Integer = Nothing)
        Dim sSendBytes As String = ""
        Dim lCount As Integer
        Dim iChecksum As Integer

        If lidRecord = Nothing Then
            sSendBytes = ChrW(lSubCommand)
        Else
            sSendBytes = ChrW(lSubCommand) & ChrW(lidRecord) & ChrW(lSnapShotIndex)
        End If

        ' Resets the class-level lChecksum. The checksum actually sent comes from GetChecksum over
        ' the length bytes and payload.
        lChecksum = 0
        ' The length word is LenB of the payload plus 2. It is placed in front of the payload
        ' before GetChecksum runs, so the checksum covers it too.
        lCount = LenB(sSendBytes) + 2
        sSendBytes = ChrW(GetLow(lCount)) & ChrW(GetHigh(lCount)) & sSendBytes

        iChecksum = GetChecksum(sSendBytes, 0)
        sSendBytes = sSendBytes & ChrW(GetLow(iChecksum)) & ChrW(GetHigh(iChecksum))
        SendBytes("[" & sSendBytes)
    End Sub

    ''' <summary>
    ''' Payload order: subcommand, record id, snapshot index (0 when omitted), offset, sample count,
    ''' configuration byte. Offset and sample count are each sent as two 16-bit words, low word
    ''' first.
    ''' </summary>
    Private Sub GetInfoByDataRange(ByVal lSubCommand As Integer, ByVal iRecordId As Integer, ByVal iOffset As Integer, ByVal iSampleCount As Integer, ByVal iByteConf As Integer, Optional ByVal lSnapShotIndex As Integer = Nothing)
        Dim sSendBytes As String = ""
        Dim lCount As Integer
        Dim iChecksum As Integer

        sSendBytes = ChrW(lSubCommand) & ChrW(iRecordId) & ChrW(lSnapShotIndex)
        ' For example, an offset of 70000 gives a low word of 70000 Mod 65536 = 4464 and a high
        ' word of 70000 \ 65536 = 1.
        sSendBytes &= ChrW(GetLow(iOffset Mod 65536)) & ChrW(GetHigh(iOffset Mod 65536))
        sSendBytes &= ChrW(GetLow(iOffset \ 65536)) & ChrW(GetHigh(iOffset \ 65536))

        sSendBytes &= ChrW(GetLow(iSampleCount Mod 65536)) & ChrW(GetHigh(iSampleCount Mod 65536))
        sSendBytes &= ChrW(GetLow(iSampleCount \ 65536)) & ChrW(GetHigh(iSampleCount \ 65536))

        sSendBytes &= ChrW(iByteConf)
        lChecksum = 0
        lCount = LenB(sSendBytes) + 2
        sSendBytes = ChrW(GetLow(lCount)) & ChrW(GetHigh(lCount)) & sSendBytes

        iChecksum = GetChecksum(sSendBytes, 0)
        sSendBytes = sSendBytes & ChrW(GetLow(iChecksum)) & ChrW(GetHigh(iChecksum))
        SendBytes("[" & sSendBytes)
    End Sub

    ''' <summary>
    ''' Same framing, with a fixed three-value payload. Unlike GetInfo, a zero id is still sent.
    ''' </summary>
    Private Sub GetInfoByComment(ByVal lSubCommand As Integer, ByVal idDataloger As Integer, ByVal idCommentOrRecord As Integer)
        Dim sSendBytes As String = ""
        Dim lCount As Integer
        Dim iChecksum As Integer

        sSendBytes = ChrW(lSubCommand) & ChrW(idDataloger) & ChrW(idCommentOrRecord)
        lChecksum = 0
        lCount = LenB(sSendBytes) + 2
        sSendBytes = ChrW(GetLow(lCount)) & ChrW(GetHigh(lCount)) & sSendBytes

        iChecksum = GetChecksum(sSendBytes, 0)
        sSendBytes = sSendBytes & ChrW(GetLow(iChecksum)) & ChrW(GetHigh(iChecksum))
        SendBytes("[" & sSendBytes)
    End Sub

    ''' <summary>
    ''' Subcommand 40 selects the logger. The result is (-2, 0) when there is no usable reply, on an
    ''' exception, or when the length is 3 or less but not 2. A two-byte body gives (-1, 0), after
    ''' its word is read and dropped. A longer body gives its first two bytes.
    ''' </summary>
    Private Function SetCurrentDataloger(ByVal lDatalogerId As Integer) As Integer()
        Dim lDataLen As Integer
        Dim iResult(1) As Integer

        Try
            iResult(0) = -2 : iResult(1) = 0
            SendDataWithSubCommandToRegler(40, lDatalogerId)
            If WaitForBytes(2, fGlobalTimeout) Then
                lDataLen = ReadWord()
                If WaitForBytes(lDataLen, fGlobalTimeout) Then
                    If lDataLen = 2 Then
                        lDataLen = ReadWord()
                        iResult(0) = -1 : iResult(1) = 0
                        Return iResult
                    ElseIf lDataLen > 3 Then
                        iResult(0) = ReadByte()
                        iResult(1) = ReadByte()
                        Return iResult
                    End If
                End If
            End If
        Catch ex As Exception
            iResult(0) = -2 : iResult(1) = 0
        End Try

        Return iResult
    End Function

    ''' <summary>
    ''' Subcommand 42. Returns -1 on a timeout, an exception or any length other than 6; otherwise
    ''' returns the four-byte value.
    ''' </summary>
    Private Function ChangeSystemCode(ByVal lDatalogerId As Integer) As Integer
        Dim lDataLen As Integer

        Try
            SendDataWithSubCommandToRegler(42, lDatalogerId)
            If WaitForBytes(2, fGlobalTimeout) Then
                lDataLen = ReadWord()
                If WaitForBytes(lDataLen, fGlobalTimeout) Then
                    If lDataLen = 6 Then 'length of return data is 4 bytes (int)
                        Return ReadLong()
                    Else
                        Return -1
                    End If
                Else
                    Return -1
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Same exchange as ChangeSystemCode, but with subcommand 41.
    ''' </summary>
    Private Function GetSystemCode(ByVal lDatalogerId As Integer) As Integer
        Dim lDataLen As Integer

        Try
            SendDataWithSubCommandToRegler(41, lDatalogerId)
            If WaitForBytes(2, fGlobalTimeout) Then
                lDataLen = ReadWord()
                If WaitForBytes(lDataLen, fGlobalTimeout) Then
                    If lDataLen = 6 Then 'length of return data is 4 bytes (int)
                        Return ReadLong()
                    Else
                        Return -1
                    End If
                Else
                    Return -1
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Subcommand 50. A body longer than 3 bytes yields its first byte and the following word
    ''' joined by a space, read left to right; for example, byte 3 and word 120 give "3 120".
    ''' Anything else gives an empty string.
    ''' </summary>
    Private Function GetCommentsSettings(ByVal lDatalogerId As Integer) As String
        Dim lDataLen As Integer

        Try
            SendDataWithSubCommandToRegler(50, lDatalogerId)
            If WaitForBytes(2, fGlobalTimeout) Then
                lDataLen = ReadWord()
                If WaitForBytes(lDataLen, fGlobalTimeout) Then
                    If lDataLen > 3 Then
                        Return ReadByte() & " " & ReadWord()
                    Else
                        Return String.Empty
                    End If
                Else
                    Return String.Empty
                End If
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Two-value payload: the subcommand and one extra value, 0 when omitted, framed the same way
    ''' as GetInfo.
    ''' </summary>
    Private Sub SendDataWithSubCommandToRegler(ByVal lSubCommand As Integer, Optional ByVal iAdditionalInfo As Integer = Nothing)
        Dim sSendBytes As String = ""
        Dim lCount As Integer
        Dim iChecksum As Integer

        sSendBytes = ChrW(lSubCommand) & ChrW(iAdditionalInfo)
        lChecksum = 0
        lCount = LenB(sSendBytes) + 2
        sSendBytes = ChrW(GetLow(lCount)) & ChrW(GetHigh(lCount)) & sSendBytes

        iChecksum = GetChecksum(sSendBytes, 0)
        sSendBytes = sSendBytes & ChrW(GetLow(iChecksum)) & ChrW(GetHigh(iChecksum))
        SendBytes("[" & sSendBytes)
    End Sub

    ''' <summary>
    ''' Frames a payload built by the caller and waits for GetResponse. With bOkIsNull, a response
    ''' of 0 maps to 0 and anything else to -1; otherwise the raw response is returned. The local
    ''' lChecksum hides the class-level field of the same name.
    ''' </summary>
    Friend Function SendDataToRegler(ByVal sBytes As String, Optional ByVal bOkIsNull As Boolean = True) As Integer

        Dim lCount As Integer
        Dim lChecksum As Integer

        lCount = LenB(sBytes) + 2
        sBytes = ChrW(GetLow(lCount)) & ChrW(GetHigh(lCount)) & sBytes

        lChecksum = GetChecksum(sBytes, 0)
        sBytes = sBytes & ChrW(GetLow(lChecksum)) & ChrW(GetHigh(lChecksum))
        SendBytes("[" & sBytes)

        If bOkIsNull Then
            If GetResponse(fGlobalTimeout) <> 0 Then
                Return -1
            Else
                Return 0
            End If
        Else
            Return GetResponse(fGlobalTimeout)
        End If
    End Function

    ''' <summary>
    ''' Toggling edit mode swaps fraMain and fraEdit and enables the write-events and duration
    ''' inputs only while editing. The grids are rebuilt for the new mode before the record data is
    ''' prepared.
    ''' </summary>
    Private Sub chkEdit_CheckedChanged(sender As Object, e As EventArgs) Handles chkEdit.CheckedChanged
        If chkEdit.Checked Then
            chkEdit.Text = sLanguage(1992)

            fraMain.Visible = False
            fraEdit.Visible = True

            AllowEditConf()
            chkWriteEvents.Enabled = True
            txtDuration.Enabled = True

        Else
            chkEdit.Text = sLanguage(1992)

            chkWriteEvents.Enabled = False
            fraMain.Visible = True
            fraEdit.Visible = False

            txtDuration.Enabled = False
        End If

        InitializeGrids(chkEdit.Checked)

        If chkEdit.Checked Then

            ' Editing works on oDataRecordsNew, the object returned by Clone. Count-change
            ' handlers are attached to it and to each of its records.
            oDataRecordsNew = DirectCast(oDataRecords?.Clone, RecordsInfo)

            For Each record As RecordInfo In oDataRecordsNew
                AddHandler record.ParamsOrConditionsCountChanged, AddressOf Record_ParamsCountChanged
            Next

            AddHandler oDataRecordsNew.RecordsCountChanged, AddressOf RecordsCountChanged

            ' If the current logger is flagged with an error, the user is warned and errors are
            ' cleared in every record, then record sizes and durations are recalculated.
            If oMainInfoOfDatalogers.IsCurrentDatalogerWithError() Then
                NORROLIXMsgBox(sLanguage(2040), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sMessageTitle, -1)

                For Each record As RecordInfo In oDataRecordsNew
                    ClearErrorsInRecord(record)
                    UpdateInfoInRecordsList(record.idRecord)
                Next

                ' Runs after the errors in every record are cleared and before the durations are
                ' written into column 4 of FlxRecordInfo. Each duration goes into the row numbered
                ' by the record's idRecord.
                RecalcRecordSize()

                For Each record As RecordInfo In oDataRecordsNew
                    FlxRecordInfo.SetData(record.idRecord, 4, ConvertDurationToDHMS(oDataRecordsNew("id" & record.idRecord).CalcDurationbyRecord()))
                Next

                SetTabsCaptions(FlxRecordInfo.Row)
            End If

            FlxParameterinfo.Row = 1
            ' The entry-count timer is stopped while editing; leaving edit mode calls
            ' MonitoringStartStop instead.
            tmrGetEntryCount.Stop()

            RaiseEventBeforeRowColChange()
            CheckCellParamAndConditionCount()
        Else

            AllowEditConf()
            MonitoringStartStop()
            CheckCellParamAndConditionCount()
            RaiseEventBeforeRowColChange()
        End If

        ' When tab index 3 is open, its selection handler is run again, with Nothing as the event
        ' argument.
        If tabRecAdditions.SelectedIndex = 3 Then tabRecAdditions_SelectedIndexChanged(tabRecAdditions, Nothing)
    End Sub

End Class
