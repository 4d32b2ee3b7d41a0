Option Strict Off
Option Explicit On

' Version, unit jobs and node scans of the protocol layer (byte layout: Kommunikation.vb).
Partial Module Kommunikation

#Region "Version"

    ''' <summary>Reads version and capability flags of the unit ('v').</summary>
    Public Function GetVersion(ByRef sVers As VersionStruct, ByRef sGov As GovernorStruct) As Boolean
        Dim lCustomer, lVariant, lChangeIndex, lFlags As Integer
        SyncLock oCommLock
            ' If the request fails, False is returned and sVers and sGov are left as they were.
            If Not CommRequest("v", "", fCmdStartTimeout) Then Return False
            sVers = New VersionStruct
            ' The reads follow the reply layout: eight words, then a long of flag bits, then two
            ' more words.
            sVers.lHardwareTyp = ReadWord()
            sVers.lHardware = ReadWord()
            lCustomer = ReadWord()
            lVariant = ReadWord()
            lChangeIndex = ReadWord()
            sVers.lParameter = ReadWord()
            sVers.lUserSoftware = ReadWord()
            sVers.lAdditional = ReadWord()
            lFlags = ReadLong()
            sGov = New GovernorStruct
            ' sGov is boxed so that FieldInfo.SetValue changes one shared copy. Setting each field
            ' on the structure directly would change only a temporary box, and the change would be
            ' lost.
            Dim oBox As ValueType = sGov
            Dim wBit As Integer = 0
            ' Each Boolean field of GovernorStruct takes the next flag bit, from bit 0 upward, in
            ' the order GetFields returns them. Adding or moving a Boolean field shifts every bit
            ' after it.
            For Each oField In GetType(GovernorStruct).GetFields()
                If oField.FieldType Is GetType(Boolean) Then
                    oField.SetValue(oBox, ((lFlags >> wBit) And 1) = 1)
                    wBit += 1
                End If
            Next
            sGov = DirectCast(oBox, GovernorStruct)
            sGov.wParamNameLength = CShort(ReadWord())
            ' As a side effect, the reply also sets lAktMaxNumber.
            lAktMaxNumber = ReadWord()
            ' With customer 12, variant 3 and change index 4, the extended form gives 120304 and
            ' the plain form gives 12304.
            If sGov.bExtendedSoftwareVersion Then
                sVers.lSoftware = lCustomer * 10000 + lVariant * 100 + lChangeIndex
            Else
                sVers.lSoftware = lCustomer * 1000 + lVariant * 100 + lChangeIndex
            End If
            ' The checksum is cleared here, so GetParDefCheckSum must run after GetVersion to fill
            ' it.
            sVers.sParDefString = ""
        End SyncLock
        Return True
    End Function

    ''' <summary>Reads the checksum of the unit's parameter definition ('k') into sParDefString.</summary>
    Public Function GetParDefCheckSum(ByRef sVers As VersionStruct, ByRef sGov As GovernorStruct) As Boolean
        SyncLock oCommLock
            If Not CommRequest("k", "") Then Return False
            ' The word is written as hex padded to four digits, so 0xAB becomes "00AB".
            sVers.sParDefString = Hex(ReadWord()).PadLeft(4, "0"c)
        End SyncLock
        Return True
    End Function

    ''' <summary>
    ''' Reads the version again after a download or reset; a changed version loads its parameter
    ''' definition. -1 = online with the version read, 0 = failed.
    ''' </summary>
    Public Function GetNewVersion() As Short
        Return CShort(CommInitCommunication())
    End Function

#End Region

#Region "Unit jobs"

    ''' <summary>
    ''' UnitJob is the common path for the jobs below. It returns -1 when offline, the same value as
    ''' a timeout. Otherwise it returns what CommCommand returns, under oCommLock so that no other
    ''' exchange runs at the same time.
    ''' </summary>
    Private Function UnitJob(ByVal sOp As String, Optional ByVal sPayload As String = "", Optional ByVal fTimeout As Double = -1) As Integer
        If Not bOnline Then Return -1
        ' A negative timeout, the default, means fCmdStartTimeout.
        If fTimeout < 0 Then fTimeout = fCmdStartTimeout
        SyncLock oCommLock
            Return CommCommand(sOp, sPayload, fTimeout)
        End SyncLock
    End Function

    ''' <summary>Saves the parameters in the unit. 0 = saved, -1 = timeout, else the unit's code.</summary>
    Public Function CommSavePara() As Integer
        Return UnitJob("w")
    End Function

    Public Function SavePara() As Integer
        ' The result is whatever sWaiting.wReturnValue holds once ShowWaitingWindow returns.
        ShowWaitingWindow(eWaitingRoutine.eSavePara, sLanguage(22), sLanguage(46), eWaitingType.eMsgOnly, Nothing)
        Return sWaiting.wReturnValue
    End Function

    ''' <summary>Resets the unit; 9 = reset carried out. The link ends, InitCommunication restarts it.</summary>
    Public Function CommAutoReset() As Integer
        Dim lResult As Integer = UnitJob("R")
        ' Only reply 9 ends the link. bCommStartAfterReset is set first, so the stop is marked as
        ' a restart after the reset.
        If lResult = 9 Then
            bCommStartAfterReset = True
            StopCommunication(True, True)
        End If
        Return lResult
    End Function

    Public Function CommInitEEPROM() As Integer
        Return UnitJob("I")
    End Function

    Public Function CommInitializeEEPROM() As Integer
        Return UnitJob("I")
    End Function

    Public Function CommAutoAdjust() As Integer
        Return UnitJob("j")
    End Function

    Public Function CommSetpointAdjust() As Integer
        Return UnitJob("o")
    End Function

    Public Function CommClickTest(ByVal bOn As Boolean, ByVal wCylinder As Integer, ByVal bExtended As Boolean, ByVal wTab As Integer) As Integer
        ' The payload is a character for on or off, the cylinder word, a character for extended,
        ' and the tab word. This job uses fGlobalTimeout instead of the default.
        Return UnitJob("l", ChrW(If(bOn, 1, 0)) & WriteWord(wCylinder) & ChrW(If(bExtended, 1, 0)) & WriteWord(wTab), fGlobalTimeout)
    End Function

    Public Function CommClearWorkingData() As Integer
        Return UnitJob("h")
    End Function

    Public Function CommEraseWorkingData() As Integer
        Return UnitJob("H")
    End Function

    Public Function CommClearError() As Integer
        Return UnitJob("C")
    End Function

    Public Function CommEraseError() As Integer
        Return UnitJob("E")
    End Function

    Public Function CommSaveCalibrationData() As Integer
        Return UnitJob("y")
    End Function

    Public Function CommSaveECUPage() As Integer
        Return UnitJob("z")
    End Function

    Public Function CommSetDisplayLevel() As Integer
        Return UnitJob("u", WriteWord(wDisplayLevel))
    End Function

    Public Function CommSetSerialNumber() As Integer
        ' The two parts come from vGlobalHandOver(0) and (1). Val makes a non-numeric entry 0.
        Return UnitJob("N", WriteWord(CInt(Val(vGlobalHandOver(0)))) & WriteWord(CInt(Val(vGlobalHandOver(1)))))
    End Function

    Public Function CommSendNORROLIXSerialNoDate(ByVal lSerialNumber As Integer, ByVal lSerialDate As Integer) As Integer
        Return UnitJob("N", WriteWord(lSerialNumber) & WriteWord(lSerialDate))
    End Function

    ''' <summary>Asks for serial date and number ('q'); True: the two words stand in sInBuffer.</summary>
    Public Function CommGetNORROLIXSerialNoDate() As Boolean
        SyncLock oCommLock
            ' The lock ends when this returns, so the caller reads the reply words from sInBuffer
            ' outside the lock.
            Return CommRequest("q", "")
        End SyncLock
    End Function

    Public Function CommSendHZMPPSNo(ByVal lSerialPart() As Integer) As Integer
        Dim sPayload As String = ""
        For Each lPart As Integer In lSerialPart
            ' Each part becomes one long, in array order. An empty array sends the job with no
            ' payload.
            sPayload &= WriteLong(lPart)
        Next
        Return UnitJob("S", sPayload)
    End Function

    Public Function CommSendCircuitBoardNo(ByVal lYear As Integer, ByVal lWeek As Integer, ByVal lNumber As Integer) As Integer
        Return UnitJob("B", WriteWord(lYear) & WriteWord(lWeek) & WriteWord(lNumber))
    End Function

    Public Function CommSetMacAddress(ByVal bMacAddress(,) As Byte) As Integer
        Dim sPayload As String = ""
        ' For Each walks the two-dimensional array in row-major order, with the last index
        ' changing fastest. Each byte becomes one character.
        For Each b As Byte In bMacAddress
            sPayload &= ChrW(b)
        Next
        Return UnitJob("M", sPayload)
    End Function

    Public Function CommSetLMBIdentNumber(ByVal llIdent As Long) As Integer
        ' The mask keeps the low 31 bits, so CInt cannot overflow. For example, &H80000001 is sent
        ' as 1.
        Return UnitJob("K", WriteLong(CInt(llIdent And &H7FFFFFFFL)))
    End Function

    Public Function CommSendHardwareConfig(ByVal sConfig As HWConfigStruct) As Integer
        Dim sPayload As String = ""
        If sConfig.lValueList IsNot Nothing Then
            ' With no value list, the job is sent with an empty payload.
            For Each lValue As Integer In sConfig.lValueList
                sPayload &= WriteLong(lValue)
            Next
        End If
        Return UnitJob("W", sPayload)
    End Function

    ''' <summary>Asks for the hardware configuration ('Y'); True: its bytes stand in sInBuffer.</summary>
    Public Function CommGetHardwareConfig() As Boolean
        SyncLock oCommLock
            Return CommRequest("Y", "")
        End SyncLock
    End Function

    Public Function CommSetErrorMemoryEnvironment(ByVal sCommand As String) As Integer
        Return UnitJob("b", sCommand)
    End Function

    Public Function CommSendAcknowledgeError(ByVal lNumber As Integer, ByVal lValue As Integer) As Integer
        Return UnitJob("a", WriteParamNumber(lNumber) & WriteWord(lValue), fGlobalTimeout)
    End Function

    ''' <summary>
    ''' Reads the stored errors ('e') into sErrorList. 0 = read, -1 = timeout.
    ''' </summary>
    Public Function CommGetErrorMemory() As Integer
        If Not bOnline Then Return -1
        SyncLock oCommLock
            If Not CommRequest("e", "", fCmdStartTimeout) Then Return -1
            ' The first word is the count. The errors fill sErrorList from index 1, and a count of
            ' 0 leaves only index 0.
            Dim lCount As Integer = ReadWord()
            ReDim sErrorList(lCount)
            For i As Integer = 1 To lCount
                sErrorList(i).lNumber = ReadWord()
                sErrorList(i).lValue = ReadWord()
            Next
            wErrorCount = CShort(lCount)
        End SyncLock
        Return 0
    End Function

    ''' <summary>Asks for the error memory information ('i'); the words stand in sInBuffer.</summary>
    Public Function CommGetErrorMemoryInfo() As Boolean
        If Not bOnline Then Return False
        SyncLock oCommLock
            Return CommRequest("i", "")
        End SyncLock
    End Function

    ''' <summary>Asks for the RTC type ('t'); the caller reads it with ReadWord.</summary>
    Public Function CommGetRTCInfo() As Boolean
        If Not bOnline Then Return False
        SyncLock oCommLock
            Return CommRequest("t", "")
        End SyncLock
    End Function

    ''' <summary>Asks for the clock ('T'); the caller reads it by the RTC type.</summary>
    Public Function CommGetRTC() As Boolean
        If Not bOnline Then Return False
        SyncLock oCommLock
            Return CommRequest("T", "")
        End SyncLock
    End Function

    ''' <summary>Index of the first configuration error the unit reports, 0 = none, -1 = no answer.</summary>
    Public Function CommGetConfigErrors() As Integer
        If Not bOnline Then Return -1
        SyncLock oCommLock
            ' The word is read inside the lock. A failed request and being offline both give -1.
            If CommRequest("f", "") Then Return ReadWord()
        End SyncLock
        Return -1
    End Function

    ''' <summary>
    ''' Reads lLength bytes of the unit's memory from lAddress ('r'); they stand alone in sInBuffer.
    ''' </summary>
    Public Function CommReadMemory(ByVal lAddress As Integer, ByVal lLength As Integer, ByVal wMode As Integer) As Boolean
        If Not bOnline Then Return False
        SyncLock oCommLock
            ' Only the low byte of wMode is sent.
            If Not CommRequest("r", WriteLong(lAddress) & WriteWord(lLength) & ChrW(GetLow(wMode))) Then Return False
            ' The last two bytes of the reply are cut off so that only the memory bytes remain. A
            ' shorter reply becomes empty.
            Dim lData As Integer = LenB(sInBuffer) - 2
            If lData < 0 Then lData = 0
            sInBuffer = sInBuffer.Substring(0, lData)
        End SyncLock
        Return True
    End Function

    ''' <summary>Sends the PLC code words (oPLCCode of a PLC.Global.CommonInfo; 'L', 64 words per block).</summary>
    Public Function CommSendPLCCode(ByVal oPLC As Object) As Boolean
        ' oPLC is late-bound (Option Strict Off), so it must have members oPLCCode and Length at
        ' run time.
        If Not bOnline Or oPLC Is Nothing OrElse oPLC.oPLCCode Is Nothing Then Return False
        Dim lOffset As Integer = 0
        Do
            Dim sPayload As String = WriteLong(lOffset)
            ' Each job carries the word offset as a long, followed by up to 64 words. For 130
            ' words, the jobs go at offsets 0, 64 and 128 (2 words), then a final job at 130 with
            ' no words, after which the loop ends.
            Dim lEnd As Integer = Math.Min(lOffset + 64, oPLC.oPLCCode.Length)
            For i As Integer = lOffset To lEnd - 1
                sPayload &= WriteWord(oPLC.oPLCCode(i))
            Next
            ' Any non-zero reply, including -1, stops the transfer with False.
            If UnitJob("L", sPayload) <> 0 Then Return False
            If lEnd = lOffset Then Exit Do
            lOffset = lEnd
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Downloads the file of sFileDlg(2) to the unit (wMode 0 program, 2 user program). 0 = done,
    ''' 2 = erase failed, 3 = programming failed, 4 = engine running, -1 = timeout or no file.
    ''' </summary>
    Public Function CommProgrammToGovernor(ByVal wMode As Integer) As Integer
        ' Adding "" turns a Nothing path or name into "" before Path.Combine.
        Dim sFile As String = IO.Path.Combine(sFileDlg(2).sPath & "", sFileDlg(2).sFileName & "")
        If Not bOnline Or Not IO.File.Exists(sFile) Then Return -1
        Dim bData() As Byte = IO.File.ReadAllBytes(sFile)
        ' The 'X' job with the mode must succeed before any data is sent. A timeout stays -1, and
        ' any other failure is reported as 2.
        Dim lResult As Integer = UnitJob("X", ChrW(GetLow(wMode)))
        If lResult <> 0 Then Return If(lResult = -1, -1, 2)
        sWaiting.bSendProgressBar = True
        Dim lOffset As Integer = 0
        Do
            ' The file goes in 256-byte chunks, each with the mode byte and the byte offset. 600
            ' bytes are sent as 256, 256 and 88, then a final empty chunk.
            Dim lLen As Integer = Math.Min(256, bData.Length - lOffset)
            lResult = UnitJob("D", ChrW(GetLow(wMode)) & WriteLong(lOffset) & Utility.BytesToString(bData, lOffset, lLen))
            If lResult <> 0 Then
                sWaiting.bSendProgressBar = False
                ' -1 and 4 pass through unchanged, and every other failure becomes 3. The progress
                ' bar flag is cleared on every exit path after it was set.
                Return If(lResult = -1 Or lResult = 4, lResult, 3)
            End If
            If lLen = 0 Then Exit Do
            lOffset += lLen
        Loop
        sWaiting.bSendProgressBar = False
        ' After a complete download the link is stopped.
        StopCommunication(True, True)
        Return 0
    End Function

    Public Function CommEraseProgrammInGov() As Integer
        Dim lResult As Integer = UnitJob("X", ChrW(0))
        ' The link is only stopped when the erase succeeded.
        If lResult = 0 Then StopCommunication(True, True)
        Return lResult
    End Function

#End Region

#Region "Node scan"

    ''' <summary>
    ''' Asks every unit on the network (UDP broadcast port) who it is; fills sUDPNodes and
    ''' wUDPNodeCount. Units answer within 500 ms.
    ''' </summary>
    Public Sub GetUDPNodes()
        Dim oSocket As Net.Sockets.Socket = Nothing
        ' The node list is reset first, so a failed scan leaves it empty.
        wUDPNodeCount = 0
        ReDim sUDPNodes(0)
        Try
            oSocket = New Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, Net.Sockets.SocketType.Dgram, Net.Sockets.ProtocolType.Udp)
            oSocket.EnableBroadcast = True
            Dim sLocalIP As String = If(String.IsNullOrEmpty(sUDPLocalIP), "0.0.0.0", sUDPLocalIP)
            ' Port 0 lets the system choose the local port. An empty sUDPLocalIP binds to all
            ' adapters.
            oSocket.Bind(New Net.IPEndPoint(Net.IPAddress.Parse(sLocalIP), 0))
            Dim lPort As Integer = If(lUDPBroadcastPort > 0, lUDPBroadcastPort, kUDPBroadcastPort)
            ' The request is a single zero byte. It goes to the broadcast address and, when
            ' sUDPRemoteIP parses to a specific address, to that address too.
            Dim bRequest() As Byte = {0}
            Dim oTargets As New List(Of Net.IPAddress) From {Net.IPAddress.Broadcast}
            Dim oRemote As Net.IPAddress = Nothing
            If Net.IPAddress.TryParse(sUDPRemoteIP & "", oRemote) AndAlso Not oRemote.Equals(Net.IPAddress.Any) Then oTargets.Add(oRemote)
            For Each oTarget As Net.IPAddress In oTargets
                Try
                    ' A send error on one target is ignored so that the other target is still
                    ' tried.
                    oSocket.SendTo(bRequest, New Net.IPEndPoint(oTarget, lPort))
                Catch ex As Net.Sockets.SocketException
                End Try
            Next
            Dim lStart As Integer = GetWinMsTimer()
            ' Replies are collected for 500 ms. The second condition ends the loop if the timer
            ' value goes below lStart.
            Do While GetWinMsTimer() - lStart < 500 And GetWinMsTimer() >= lStart
                If oSocket.Available > 0 Then
                    ' The buffer is sized to the bytes waiting, and ReceiveFrom takes one
                    ' datagram. The sender's endpoint comes back in oFrom.
                    Dim bBuf(oSocket.Available - 1) As Byte
                    Dim oFrom As Net.EndPoint = New Net.IPEndPoint(Net.IPAddress.Any, 0)
                    Dim lRead As Integer = oSocket.ReceiveFrom(bBuf, oFrom)
                    AddUDPNode(Utility.BytesToString(bBuf, 0, lRead), CType(oFrom, Net.IPEndPoint), sLocalIP)
                Else
                    Threading.Thread.Sleep(5)
                End If
            Loop
        Catch ex As Exception
            ' Any other failure ends the scan. The nodes added so far are kept.
            Debug.WriteLine(ex.ToString)
        Finally
            If oSocket IsNot Nothing Then oSocket.Close()
        End Try
    End Sub

    Private Sub AddUDPNode(ByVal sReply As String, ByVal oFrom As Net.IPEndPoint, ByVal sLocalIP As String)
        ' The reader functions take their bytes from sInBuffer, so the reply is put there. The
        ' previous buffer and checksum are saved and restored at Done, so an exchange in progress
        ' keeps its state.
        Dim sSaved As String = sInBuffer
        Dim lSavedChecksum As Integer = lChecksum
        sInBuffer = sReply
        lChecksum = 0
        If LenB(sInBuffer) >= 2 Then
            Dim lCount As Integer = ReadWord()
            ' The first word is the reply length. 13 is that word plus the 11 bytes of fields read
            ' below, and a shorter reply is ignored.
            If lCount >= 13 AndAlso LenB(sInBuffer) >= lCount Then
                ' A unit that answers both the broadcast and the direct request is added only
                ' once, by its IP.
                For i As Integer = 0 To wUDPNodeCount - 1
                    If sUDPNodes(i).sDeviceIP = oFrom.Address.ToString Then GoTo Done
                Next
                ReDim Preserve sUDPNodes(wUDPNodeCount)
                With sUDPNodes(wUDPNodeCount)
                    .sDeviceIP = oFrom.Address.ToString
                    .lHardwareTyp = ReadWord()
                    .lCustomer = ReadWord()
                    .lVariant = ReadByte()
                    .lChangeIndex = ReadByte()
                    .lConnectState = ReadByte()
                    .fSerialDate = ReadWord()
                    .fSerialNumber = ReadWord()
                    .lPortNo = oFrom.Port
                    ' When bound to all adapters, a reply from a loopback address records that
                    ' address as the adapter. Otherwise sLocalIP is recorded as it stands.
                    .sAdapterIP = If(sLocalIP = "0.0.0.0" And Net.IPAddress.IsLoopback(oFrom.Address), oFrom.Address.ToString, sLocalIP)
                    .bNodeAvailable = True
                    ' Only a connect state of 0 allows a connection.
                    .bConnectionPossible = (.lConnectState = 0)
                End With
                wUDPNodeCount += 1
            End If
        End If
Done:
        sInBuffer = sSaved
        lChecksum = lSavedChecksum
    End Sub

    ''' <summary>Remote search: the unit at sUDPRemoteIP answers the node scan.</summary>
    Public Sub GetRemoteNode()
        ' The remote unit is covered by the direct request GetUDPNodes sends to sUDPRemoteIP. The
        ' result lands in the same sUDPNodes list.
        GetUDPNodes()
    End Sub

#End Region

End Module
