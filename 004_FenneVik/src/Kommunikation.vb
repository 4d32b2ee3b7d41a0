Option Strict Off
Option Explicit On

''' <summary>
''' Protocol layer between the program and the control unit. It sits on the transports selected by
''' wDefComm: 0 serial (gfrmMain.SerialPort), 1 NORROLIX-CAN and 5 CAN wrapper (CAN.vb/CanApi2.vb),
''' 6 UDP (modUDP.vb, device port 2828, node scan on port 2829).
'''
''' Byte layout (the same on every transport; bytes travel as Latin-1 characters of a String):
''' - A request is one opcode byte and its payload. The commands written before this module keep
'''   their own layout ('Q' baud, 'U' engine operating time, '[' data logger, 'd' MV current, the
'''   hand programmer bytes, 0x00 node scan). The commands of this module are framed:
'''     op, lenLo, lenHi, payload..., chkLo, chkHi
'''   len = payload bytes + 2; chk = sum of the length bytes and the payload bytes, modulo 65536
'''   (GetChecksum). Words and longs go low byte first; a parameter number is a word, or a long
'''   when the unit reports bControlHasLongParamNumbers; a parameter value is a long (the raw
'''   internal value, lUnValue).
''' - A reply is either a response word (GetResponse: 0 = done, any other value is the unit's
'''   error code, -1 is returned for a timeout), or a data block: count word N (data bytes + 2),
'''   the N - 2 data bytes and a checksum word over the count word and the data (as above).
''' - Commands of this module (data block = D, response word = R):
'''   'v' version -> D: HW type, hardware, customer, variant, change index, parameter version,
'''       user software, additional (8 words), capability flags (long, bit n = n-th flag of
'''       GovernorStruct in the order declared there), parameter name length (word), highest
'''       parameter number (word).
'''   'k' parameter definition checksum -> D: word.           'x' PC leaves the unit -> R.
'''   'p' number -> D: value.   'n' count word, numbers -> D: values.   's' number, value -> R.
'''   'm' set number byte, count word, numbers -> R (the unit keeps the set).
'''   'g' set number byte -> D: one value per number of the set.   'c' set number byte -> R.
'''   'w' save parameters in the unit's non-volatile memory -> R.
'''   'e' error memory -> D: count word, then per entry number word and value word.
'''   'i' error memory information -> D: entry count word, RTC flag word.
'''   'E' erase error memory -> R.   'C' clear current errors -> R.   'a' number, value -> R
'''   (acknowledge a stored error).   'b' error memory environment bytes -> R.
'''   't' RTC information -> D: RTC type word.   'T' RTC -> D: year word and month, day, weekday,
'''   hour, minute, second bytes, or a long Unix time (by the RTC type).
'''   'r' address long, length word, mode byte -> D: the memory bytes.
'''   'L' PLC code block: offset long, code words -> R.   'X' mode byte: erase program -> R.
'''   'D' program block: mode byte, offset long, bytes -> R (an empty block ends the download).
'''   'R' reset -> R (9 = reset carried out).   'I' initialise EEPROM -> R.   'j' auto adjust -> R.
'''   'o' setpoint adjust -> R.   'l' click test: on/off byte, cylinder word, extended byte, tab
'''   word -> R.   'h' clear / 'H' erase working data -> R.   'y' save calibration data -> R.
'''   'z' save ECU page -> R.   'G' page byte (1 = reference page) -> R.   'u' display level word
'''   -> R.   'f' configuration errors -> D: index word (0 = none).   'N' serial number word, date
'''   word -> R.   'q' -> D: serial date word, serial number word.   'S' PPS number longs -> R.
'''   'B' board year, week, number words -> R.   'M' MAC address bytes -> R.   'K' LMB ident long
'''   -> R; 'K' without payload -> D: LMB ident long.   'W' hardware configuration longs -> R.
'''   'Y' -> D: hardware configuration bytes.
'''   A unit without the job answers 2.
''' - Node scan: 0x00 to each CAN type (CAN.vb) or as a UDP datagram to port 2829; a UDP unit answers
'''   with a data block: HW type word, customer word, variant byte, change index byte, connect
'''   state byte (0 free, 1 taken), serial date word, serial number word.
''' The communication encryption (eCommCryptType) stays as the code sets it: none.
''' </summary>
Partial Module Kommunikation

#Region "Types"

    Public Structure VersionStruct
        Dim lHardwareTyp As Integer
        Dim lHardware As Integer
        Dim lSoftware As Integer
        Dim lParameter As Integer
        Dim lUserSoftware As Integer
        Dim lAdditional As Integer
        Dim sParDefString As String
    End Structure

    ''' <summary>
    ''' Capability flags of the connected unit. The order of the Boolean fields is the bit order of
    ''' the flag long in the version reply.
    ''' </summary>
    Public Structure GovernorStruct
        Dim bControlSupportsNumberExtension As Boolean
        Dim bBiAmping As Boolean
        Dim bExtendedSoftwareVersion As Boolean
        Dim bFiringOrderCommand As Boolean
        Dim bPLCParser As Boolean
        Dim bSAECommOnBoard As Boolean
        Dim bInjectTimingCommand As Boolean
        Dim bExtendedErrorMemory As Boolean
        Dim bEngineConfigCommand As Boolean
        Dim bBrokenWireDetectionOnBoard As Boolean
        Dim bMVCurrentMeasurement As Boolean
        Dim bErrorWordOrByte As Boolean
        Dim bErrorBitOrCount As Boolean
        Dim bCommOnBoard As Boolean
        Dim bRTCOnBoard As Boolean
        Dim bNorrolixCommInputs As Boolean
        Dim bNORROLIXCanDownloadPossible As Boolean
        Dim bMemoryCommand As Boolean
        Dim bHighSpeedMeasurement As Boolean
        Dim bGetManyParamsCommand As Boolean
        Dim bControlHasLongParamNumbers As Boolean
        Dim bBitCollectionAllPar As Boolean
        Dim bAllowWorkHoursChange As Boolean
        Dim bAllowDFWorkHoursChange As Boolean
        Dim wParamNameLength As Short
    End Structure

    Public Structure HWConfigStruct
        Dim lValueList() As Integer

        ''' <summary>The eight configuration words the identification windows fill (0 to 7).</summary>
        Sub Initialize()
            ReDim lValueList(7)
        End Sub
    End Structure

    ''' <summary>
    ''' One parameter of the table sParams; the fields are those of HwParameters.Parameter.
    ''' </summary>
    <Serializable>
    Public Class Parameter
        Inherits HwParameters.Parameter
    End Class

    Public Enum eCommStatus
        eParamAccessChange
        eChangeToOffline
        eChangeToOnline
        eVersionChange
        eParamsChanged
        eVersionChangeParamsLoaded
        eChangeParDef
        eBitParamsShowChange
        eQueryChangeToOffline
        eQueryChangeToOnline
        ecsInitComm
        eflgLvlChanged
        eflgFormatChanged
        eTitleSet
        eSpareParameter
        ePresent
        eLoadPLC
        eLeaveBitParameterForm
        eChangeSystemSettings
        IsChangeLanguage
    End Enum

    Public Enum eCommCrypt_Enum
        eCommCryptNone = 0
    End Enum

    Public Enum RTCInfoStruct
        RTCInfo_StringType = 1
        RTCInfo_LongType = 2
    End Enum

    Public Enum eComType
        eCAN1 = 1
        eCAN2 = 5
        eUDP = 6
    End Enum

    Public Enum eComms
        eCanOw = 1
        eCanWrapper = 5
        eUdp = 6
    End Enum

    Public Enum eCommunication
        UDPBiDir = 6
    End Enum

    ''' <summary>
    ''' cEthernet is the serial link (frmOptions shows the COM ports for it).
    ''' </summary>
    Public Enum eCommunicationType
        cEthernet = 0
        cCAN = 1
        cWrap = 5
        cUDP = 6
    End Enum

    Public Enum USED_INTERFACE
        iLPT = 0
        iCAN = 1
    End Enum

    ''' <summary>Sub-commands of the framed 'U' request (engine operating time).</summary>
    Public Enum eComm
        ERMOTORSTUNDENRW = 1
        ERMOTORSTUNDEN2RW = 2
    End Enum

    ''' <summary>Response word of the unit.</summary>
    Public Enum eErrorCode
        NONE = 0
    End Enum

    ''' <summary>Job results of the module: -1 = no answer from the unit.</summary>
    Public Enum eCommErrors
        ErrCommNoConnection = -1
    End Enum

    ''' <summary>CAN message type of the wrapper identifiers (cWrapMsgType).</summary>
    Public Enum eBusType
        wcStandardFrame = 0
        wcExtendedFrame = 2
    End Enum

    Public Const BUS_TYPE_CAN_J1939 As Short = 1
    Public Const BUS_TYPE_CAN_WRAP_CONV As Short = 5
    Public Const BUS_TYPE_UDP As Short = 6
    Public Const E_POCO_SETSTAT As Integer = 2030

    Public Structure SetStruct
        Dim wSetLength As Short
        Dim lNumber() As Integer
    End Structure

    Public Structure ParamSetStruct
        Dim wSetLength As Short
        Dim bSetOrParam As Boolean
        Dim bUsed As Boolean
    End Structure

    Public Structure ErrorListStruct
        Dim lNumber As Integer
        Dim lValue As Integer
    End Structure

    Public Structure CommDebugStruct
        Dim wListCount As Short
        Dim wLastCommand As Short
        Dim wCount As Integer
        Dim sString As String
        Dim sAscString As String
        Dim lTimer As Integer
    End Structure

#End Region

#Region "Globals"

    Public wDefComm As Short
    Public bUDPComm_Remote As Boolean
    Public bRemoteComm_WarningAccept As Boolean
    Public bOnline As Boolean
    Public bTimeOut As Boolean
    Public bComInit As Boolean
    Public bCannInit As Boolean
    Public wCanErrCode As Short
    Public wCanBaudRateIndex As Short

    Public wSerialBaudRate As Short = 7
    Public wPortNumber As Short = 1
    Public bControlUnitBaudRate As Boolean

    Public wDelayTime As Short
    Public wGraphDelayTime As Short
    Public wLegacySupport As Short
    Public fGlobalTimeout As Double = 1
    Public fCmdStartTimeout As Double = 5
    Public fECUTimeout As Double = 2

    Public bCommDebug As Boolean
    Public sCommDebug As CommDebugStruct
    Public bCommStartAfterReset As Boolean
    Public bRefOrWorkPage As Boolean
    Public bVersionViaOnOrOffline As Boolean
    Public bActionNoDataHandling As Boolean
    Public bParamSearchDir As Boolean
    Public bCreateBackupFiles As Boolean
    Public bAutoDownload As Boolean
    Public eCommCryptType As eCommCrypt_Enum = eCommCrypt_Enum.eCommCryptNone

    Public lChecksum As Integer
    Public sInBuffer As String = ""
    Public sParams() As Parameter = New Parameter(0) {}
    Public sSet() As SetStruct = New SetStruct(0) {}
    Public sParamSet() As ParamSetStruct = New ParamSetStruct(0) {}
    Public sErrorList() As ErrorListStruct = New ErrorListStruct(0) {}

    Public sVersion As VersionStruct
    Public sGovernor As GovernorStruct
    Public wVersionAllowed As Integer = -1
    Public bVersionChecked As Boolean

    Public lAktMaxNumber As Integer
    ''' <summary>Parameter number -> index in sParams.</summary>
    Public lParamIndex As New Dictionary(Of Integer, Integer)
    Public lParamMaxIndex As Integer
    Public lListIndex(kLevelListIndex) As Integer
    Public sParValueRef() As Double = New Double(0) {}
    Public sParValueWork() As Double = New Double(0) {}

    Public wErrorCount As Short
    Public lOldErrorIndex As Integer
    Public bNewError As Boolean

    Private ReadOnly oCommLock As New Object
    ''' <summary>True from a data logger request ('[') until WaitForBytes hands over its data block.</summary>
    Private bLoggerBlock As Boolean

#End Region

#Region "Link"

    ''' <summary>
    ''' Opens the transport chosen by wDefComm. Serial starts at 9600 Baud and then negotiates the
    ''' rate of wSerialBaudRate (ChangeBaudrate).
    ''' </summary>
    Public Function StartCommunication() As Boolean
        bTimeOut = False
        sInBuffer = ""
        Try
            Select Case wDefComm
                Case 0
                    With gfrmMain.SerialPort
                        If .IsOpen Then .Close()
                        .PortName = "COM" & wPortNumber
                        .BaudRate = 9600
                        .Open()
                        .DiscardInBuffer()
                    End With
                    If wSerialBaudRate <> 2 Then
                        Return ChangeBaudrate()
                    End If
                    Return True
                Case 1, 5
                    If Not bCannInit Then Return False
                    EnableCanConnection()
                    Return bCannInit
                Case 6
                    Return UDPOpenPort()
            End Select
        Catch ex As Exception
            bTimeOut = True
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Ends the link. bForce skips the question about parameters changed online; bLinkLost means
    ''' the unit is not told that the PC leaves. Returns False when the user cancels.
    ''' </summary>
    Public Function StopCommunication(ByVal bForce As Boolean, ByVal bLinkLost As Boolean) As Boolean
        If Not bForce And bOnline Then
            If CheckParamsOnlineChanged(False) = 2 Then Return False
        End If
        If bOnline And Not bLinkLost Then
            SendCommand("x", "")
            GetResponse(fGlobalTimeout)
        End If
        Dim bWasOnline As Boolean = bOnline
        bOnline = False
        Try
            Select Case wDefComm
                Case 0
                    If gfrmMain IsNot Nothing AndAlso gfrmMain.SerialPort.IsOpen Then gfrmMain.SerialPort.Close()
                Case 6
                    If oSckUDPMain IsNot Nothing Then UDPClosePort()
            End Select
        Catch ex As Exception
        End Try
        sInBuffer = ""
        If bWasOnline Then
            SetStatus(0)
            OpenFormsStatusChange(eCommStatus.eChangeToOffline, 0, False)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Starts the link as the menus do: the waiting window runs CommInitCommunication, then the
    ''' open forms learn the new state. Returns bOnline.
    ''' </summary>
    Public Function InitCommunication() As Boolean
        If bComInit Then Return bOnline
        bComInit = True
        Try
            sWaiting.wReturnValue = 0
            ShowWaitingWindow(eWaitingRoutine.eInitCommunication, sLanguage(22), sLanguage(67), eWaitingType.eMsgOnly, Nothing)
            AfterInitCommunication(sWaiting.wReturnValue = -1)
        Finally
            bComInit = False
        End Try
        Return bOnline
    End Function

    ''' <summary>
    ''' The part of InitCommunication that runs on the program's thread after the waiting window.
    ''' </summary>
    Public Sub AfterInitCommunication(ByVal bSuccess As Boolean)
        If bSuccess And bOnline Then
            bCommStartSuccess = True
            SetStatus(2)
            If bNewVersionLoaded Then
                bNewVersionLoaded = False
                OpenFormsStatusChange(eCommStatus.eVersionChange, 0, False)
                AllListsRebuild(False, False)
                OpenFormsStatusChange(eCommStatus.eVersionChangeParamsLoaded, 0, False)
            End If
            OpenFormsStatusChange(eCommStatus.eChangeToOnline, 0, False)
        Else
            SetStatus(0)
        End If
    End Sub

    Private bNewVersionLoaded As Boolean

    ''' <summary>
    ''' Opens the link, reads version and capabilities, checks the access, loads the parameter
    ''' definition of the unit (when it changed) and reads all list values. Returns -1 when the unit
    ''' is online, 0 otherwise (bTimeOut tells a silent unit from a refused one).
    ''' </summary>
    Public Function CommInitCommunication() As Integer
        Dim sNewVersion As New VersionStruct
        Dim sNewGovernor As New GovernorStruct
        Dim wAllowedInfo As Integer

        CommInitCommunication = 0
        bOnline = False
        bVersionChecked = False
        wVersionAllowed = -1
        If Not StartCommunication() Then
            bTimeOut = True
            Exit Function
        End If
        If Not GetVersion(sNewVersion, sNewGovernor) Then
            StopCommunication(True, True)
            bTimeOut = True
            Exit Function
        End If
        If Not GetParDefCheckSum(sNewVersion, sNewGovernor) Then
            StopCommunication(True, True)
            bTimeOut = True
            Exit Function
        End If

        Dim bChanged As Boolean = Not bVersionInit OrElse sNewVersion.lHardwareTyp <> sVersion.lHardwareTyp OrElse sNewVersion.lSoftware <> sVersion.lSoftware _
            OrElse sNewVersion.lHardware <> sVersion.lHardware OrElse sNewVersion.lParameter <> sVersion.lParameter OrElse sNewVersion.sParDefString <> sVersion.sParDefString
        sVersion = sNewVersion
        sGovernor = sNewGovernor
        sProperties = GetSystemProperties(sVersion, sGovernor.bExtendedSoftwareVersion)
        bVersionChecked = True
        If Not GetAllowedVersion(sProperties, False, True, wAllowedInfo, True) Then
            wVersionAllowed = wAllowedInfo
            SendCommand("x", "")
            GetResponse(fGlobalTimeout)
            StopCommunication(True, True)
            bTimeOut = False
            Exit Function
        End If
        wVersionAllowed = wAllowedInfo

        If bChanged Then
            GetProblems()
            BuildParamIndex()
            GetCustomerTree(True)
            SortTreeviewOfParametrizing()
            bVersionInit = True
            bNewVersionLoaded = True
        End If
        ClearAllSetsOnUnit()
        ' The unit's serial date and number ('q') for the identification windows (sHWIdent).
        If CommGetNORROLIXSerialNoDate() Then
            sHWIdent.lSerialDateYearMonth = ReadWord()
            sHWIdent.lSerialNumber = ReadWord()
        End If
        sHWIdent.bLMBIdentAvailable = (sVersion.lHardwareTyp = 2301 Or sVersion.lHardwareTyp = 2302) AndAlso CommRequest("K", "")
        If sHWIdent.bLMBIdentAvailable Then sHWIdent.llLMBIdentNumber = ReadLong()
        bOnline = True
        If GetAllListValues() <> 0 Then
            bOnline = False
            StopCommunication(True, True)
            bTimeOut = True
            Exit Function
        End If
        CommInitCommunication = -1
    End Function

    ''' <summary>
    ''' Tells each open form the new state through its ConnectionStatusChange(eStatus, Integer,
    ''' Boolean), on the form's own thread. lSkipHandle: the window handle of a form not to tell.
    ''' </summary>
    Public Sub OpenFormsStatusChange(ByVal eStatus As eCommStatus, ByVal lParamChangeNumber As Integer, ByVal bParamChangeApply As Boolean, Optional ByVal lSkipHandle As Integer = 0)
        Dim oForms As New List(Of Form)
        For Each oForm As Form In Application.OpenForms
            oForms.Add(oForm)
        Next
        For Each oForm As Form In oForms
            If lSkipHandle <> 0 AndAlso oForm.IsHandleCreated AndAlso oForm.Handle.ToInt32 = lSkipHandle Then Continue For
            Try
                ' The dashboard form of WinDashboard is told through modDashboard.
                If oForm Is frmDash Then
                    If oForm.InvokeRequired Then
                        oForm.Invoke(New Action(Sub() frmDash_ConnectionStatusChange(eStatus, lParamChangeNumber, bParamChangeApply)))
                    Else
                        frmDash_ConnectionStatusChange(eStatus, lParamChangeNumber, bParamChangeApply)
                    End If
                    Continue For
                End If
                Dim oMethod = oForm.GetType().GetMethod("ConnectionStatusChange")
                If oMethod Is Nothing Then Continue For
                Dim oArgs() As Object = {eStatus, lParamChangeNumber, bParamChangeApply}
                ReDim Preserve oArgs(oMethod.GetParameters().Length - 1)
                If oForm.InvokeRequired Then
                    oForm.Invoke(New Action(Sub() oMethod.Invoke(oForm, oArgs)))
                Else
                    oMethod.Invoke(oForm, oArgs)
                End If
            Catch ex As Exception
                Debug.WriteLine(ex.ToString)
            End Try
        Next
    End Sub

#End Region

#Region "Byte I/O"

    ''' <summary>
    ''' Sends a byte string on the current transport. Whatever is still in the input buffer
    ''' belongs to an earlier reply and is dropped.
    ''' </summary>
    Public Sub SendBytes(ByVal sBytes As String)
        sInBuffer = ""
        bLoggerBlock = sBytes.StartsWith("[")
        ' A legacy link (Options: Legacy Support) waits wDelayTime ms before each request.
        If wLegacySupport = 1 Then Wait(wDelayTime / 1000)
        Try
            Select Case wDefComm
                Case 0
                    If gfrmMain.SerialPort.IsOpen Then gfrmMain.SerialPort.DiscardInBuffer()
                    If bCommDebug Then CommDebugCommBytes(sBytes, 2)
                    Dim bBytes() As Byte = StringToBytes(sBytes, -1)
                    gfrmMain.SerialPort.Write(bBytes, 0, bBytes.Length)
                Case 1, 5
                    ' The node scan (0x00 to each type) must not drop the answers to its earlier requests.
                    If sBytes <> ChrW(0) Then DrainCan()
                    CANSendBytes(sBytes)
                Case 6
                    If oSckUDPMain IsNot Nothing Then FlushUDPBuffer()
                    UDPSendBytes(sBytes)
            End Select
        Catch ex As Exception
            bTimeOut = True
        End Try
    End Sub

    ''' <summary>Builds op, length word, payload and checksum word, and sends them.</summary>
    Public Sub SendCommand(ByVal sOp As String, ByVal sPayload As String)
        Dim lLen As Integer = LenB(sPayload) + 2
        Dim sFrame As String = ChrW(GetLow(lLen)) & ChrW(GetHigh(lLen)) & sPayload
        Dim lChk As Integer = GetChecksum(sFrame, 0)
        SendBytes(sOp & sFrame & ChrW(GetLow(lChk)) & ChrW(GetHigh(lChk)))
    End Sub

    ''' <summary>
    ''' Sends a framed command and waits for its data block. True when the count word and the data
    ''' arrived; the data then stands in sInBuffer for ReadByte/ReadWord/ReadLong (lChecksum counts
    ''' from the count word on).
    ''' </summary>
    Public Function CommRequest(ByVal sOp As String, ByVal sPayload As String, Optional ByVal fTimeout As Double = -1) As Boolean
        If fTimeout < 0 Then fTimeout = fGlobalTimeout
        SendCommand(sOp, sPayload)
        lChecksum = 0
        If WaitForBytes(2, fTimeout) Then
            Dim lCount As Integer = ReadWord()
            If lCount >= 2 Then Return WaitForBytes(lCount, fTimeout)
        End If
        Return False
    End Function

    ''' <summary>Sends a framed command and returns the response word (-1 = timeout).</summary>
    Public Function CommCommand(ByVal sOp As String, ByVal sPayload As String, Optional ByVal fTimeout As Double = -1) As Integer
        If fTimeout < 0 Then fTimeout = fGlobalTimeout
        SendCommand(sOp, sPayload)
        Return GetResponse(fTimeout)
    End Function

    ''' <summary>Moves what the transport has received into sInBuffer.</summary>
    Private Sub ReceiveBytes()
        Select Case wDefComm
            Case 0
                Dim oPort = gfrmMain.SerialPort
                If oPort.IsOpen AndAlso oPort.BytesToRead > 0 Then
                    Dim bBuf(oPort.BytesToRead - 1) As Byte
                    Dim lRead As Integer = oPort.Read(bBuf, 0, bBuf.Length)
                    AddReceived(Utility.BytesToString(bBuf, 0, lRead))
                End If
            Case 1, 5
                Dim sMsg As New CanApi2.TCANMsg
                Dim sDatum As New CanApi2.TCANTimestamp
                Dim cNet As Byte
                sMsg.cData = New Byte(7) {}
                Do While CanApi2.Read(cCanClient, sMsg, cNet, sDatum) = 0
                    If wDefComm = 5 OrElse (((sMsg.lIdentifier >> 8) And 31) = wDeviceNumber AndAlso ((sMsg.lIdentifier >> 13) And 15) = wDeviceType) Then
                        AddReceived(Utility.BytesToString(sMsg.cData, 0, Math.Min(CInt(sMsg.cDataLength), 8)))
                    End If
                    sMsg.cData = New Byte(7) {}
                Loop
            Case 6
                If oSckUDPMain IsNot Nothing AndAlso oSckUDPMain.Available > 0 Then
                    Dim bBuf(oSckUDPMain.Available - 1) As Byte
                    Dim lRead As Integer = oSckUDPMain.Receive(bBuf)
                    AddReceived(Utility.BytesToString(bBuf, 0, lRead))
                End If
        End Select
    End Sub

    Private Sub AddReceived(ByVal sBytes As String)
        If sBytes = "" Then Exit Sub
        If bCommDebug Then CommDebugCommBytes(sBytes, 1)
        sInBuffer &= sBytes
        If sWaiting.bReceiveProgressBar Then sWaiting.lProgressBytesCount = sWaiting.lProgressBytesCount + LenB(sBytes)
    End Sub

    Private Sub DrainCan()
        Dim sMsg As New CanApi2.TCANMsg
        Dim sDatum As New CanApi2.TCANTimestamp
        Dim cNet As Byte
        sMsg.cData = New Byte(7) {}
        Do While CanApi2.Read(cCanClient, sMsg, cNet, sDatum) = 0
        Loop
    End Sub

    ''' <summary>
    ''' Waits until sInBuffer holds at least lCount bytes. On timeout bTimeOut is set and False
    ''' returned.
    ''' </summary>
    Public Function WaitForBytes(ByVal lCount As Integer, ByVal fTimeout As Double) As Boolean
        Dim lStart As Integer = GetWinMsTimer()
        Do
            Try
                ReceiveBytes()
            Catch ex As Exception
                bTimeOut = True
                Return False
            End Try
            If LenB(sInBuffer) >= lCount Then
                ' A data logger block ('[') is handed over without its checksum word, as CommReadMemory does.
                If bLoggerBlock And lCount > 2 Then sInBuffer = sInBuffer.Substring(0, lCount - 2) : bLoggerBlock = False
                Return True
            End If
            If GetWinMsTimer() - lStart > fTimeout * 1000 Or GetWinMsTimer() < lStart Then Exit Do
            Threading.Thread.Sleep(1)
        Loop
        bTimeOut = True
        Return False
    End Function

    ''' <summary>Reads the response word: 0 = done, else the unit's code; -1 on timeout.</summary>
    Public Function GetResponse(ByVal fTimeout As Double) As Integer
        lChecksum = 0
        If WaitForBytes(2, fTimeout) Then
            Return ReadWord()
        End If
        Return -1
    End Function

    ''' <summary>Reads the checksum word of a data block and compares it with lChecksum.</summary>
    Public Function WaitAndTestChecksum(ByVal fTimeout As Double) As Boolean
        Dim lSum As Integer = lChecksum And &HFFFF
        If WaitForBytes(2, fTimeout) Then
            Dim lChk As Integer = ReadWord()
            lChecksum = lSum
            Return lChk = lSum
        End If
        Return False
    End Function

    Public Function ReadByte() As Integer
        If sInBuffer = "" Then Return 0
        ReadByte = AscW(sInBuffer.Chars(0)) And 255
        sInBuffer = sInBuffer.Substring(1)
        lChecksum = lChecksum + ReadByte
    End Function

    Public Function ReadWord() As Integer
        ReadWord = ReadByte()
        ReadWord = ReadWord + ReadByte() * 256
    End Function

    Public Function ReadLong() As Integer
        Dim lLow As Integer = ReadWord()
        Dim lHigh As Integer = ReadWord()
        Return (lHigh << 16) Or lLow
    End Function

    Public Function WriteWord(ByVal lValue As Integer) As String
        Return ChrW(GetLow(lValue)) & ChrW(GetHigh(lValue))
    End Function

    Public Function WriteLong(ByVal lValue As Integer) As String
        Return WriteWord(lValue And &HFFFF) & WriteWord((lValue >> 16) And &HFFFF)
    End Function

    Public Function GetLow(ByVal lValue As Integer) As Byte
        Return CByte(lValue And &HFF)
    End Function

    Public Function GetHigh(ByVal lValue As Integer) As Byte
        Return CByte((lValue >> 8) And &HFF)
    End Function

    ''' <summary>Sum of the bytes of sBytes from the 0-based position lStart, modulo 65536.</summary>
    Public Function GetChecksum(ByVal sBytes As String, ByVal lStart As Integer) As Integer
        Dim lSum As Integer = 0
        For i As Integer = lStart To Len(sBytes) - 1
            lSum = (lSum + (AscW(sBytes.Chars(i)) And 255)) And &HFFFF
        Next
        Return lSum
    End Function

    Public Sub Wait(ByVal fSeconds As Double)
        Dim lStart As Integer = GetWinMsTimer()
        Do While GetWinMsTimer() - lStart < fSeconds * 1000 And GetWinMsTimer() >= lStart
            Threading.Thread.Sleep(1)
        Loop
    End Sub

    ''' <summary>
    ''' bOn = False: the long timeout for slow jobs (printing, reading many values) while the link
    ''' stays; True: back to the normal timeout.
    ''' </summary>
    Public Sub CommChangeTimeOut(ByVal bOn As Boolean)
        Static fSavedTimeout As Double = 0
        If Not bOn Then
            If fSavedTimeout = 0 Then fSavedTimeout = fGlobalTimeout
            fGlobalTimeout = fCmdStartTimeout
        ElseIf fSavedTimeout <> 0 Then
            fGlobalTimeout = fSavedTimeout
            fSavedTimeout = 0
        End If
    End Sub

    Public Function StringToBytes(ByVal sText As String, Optional ByVal iLngIndex As Int16 = -1) As Byte()
        Return Utility.StringToBytes(sText, iLngIndex)
    End Function

    Public Function BytesToString(ByVal bBytes() As Byte, Optional ByVal iLngIndex As Int16 = -1) As String
        Return Utility.BytesToString(bBytes, iLngIndex)
    End Function

    ''' <summary>
    ''' Logs the bytes of one direction (1 received, 2 sent) as hex and text in the comm debug
    ''' window.
    ''' </summary>
    Public Sub CommDebugCommBytes(ByVal sBytes As String, ByVal wDirection As Short)
        Dim sHex As New System.Text.StringBuilder
        Dim sAsc As New System.Text.StringBuilder
        For Each c As Char In sBytes
            sHex.Append(Hex(AscW(c) And 255).PadLeft(2, "0"c)).Append(" ")
            sAsc.Append(If(AscW(c) >= 32 And AscW(c) < 127, c, "."c))
        Next
        With sCommDebug
            .wCount += 1
            .sString = sHex.ToString
            .sAscString = sAsc.ToString
            CommDebugAddItem(Format((GetWinMsTimer() - .lTimer) / 1000, "0.000") & If(wDirection = 2, " > ", " < ") & .sString & " " & .sAscString)
        End With
    End Sub

    Public Sub CommDebugAddItem(ByVal sItem As String)
        If gfrmCommDebug Is Nothing OrElse gfrmCommDebug.IsDisposed Then Exit Sub
        Dim oAdd As Action = Sub()
                                 gfrmCommDebug.lstCommDebug.Items.Add(sItem)
                                 sCommDebug.wListCount = CShort(gfrmCommDebug.lstCommDebug.ClientSize.Height \ Math.Max(1, gfrmCommDebug.lstCommDebug.ItemHeight))
                             End Sub
        If gfrmCommDebug.InvokeRequired Then gfrmCommDebug.BeginInvoke(oAdd) Else oAdd()
    End Sub

#End Region

End Module
