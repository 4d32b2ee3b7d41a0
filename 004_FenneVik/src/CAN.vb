' Manages the CAN bus link through the CanApi2 driver wrapper: finding adapters, joining or
' creating a named net, fixing the bit rate, and exchanging frames whose 29-bit identifiers pack
' priority, destination type and number, source type and number, and a command byte. InitCAN
' probes the adapters into sCanHardware and connects a client to a net. It then either reads that
' net's rate or starts a scan, which BaudrateScan advances on each later call until a frame
' arrives. Once the rate is known, EnableCanConnection registers the identifier range for this
' PC's node and builds the message objects, and DuplicateIDCheck moves the PC to a free node
' number. The handles cCanHw, cCanNet and cCanClient and the scan state eCanBaudScanStatus are
' shared by all routines, each failure goes through CanError, which also disconnects, and a
' separate ECU-test client uses its own handle on the same net.
Option Strict Off
Option Explicit On 

Module CAN

    ''' <summary>
    ''' One probed adapter: its hardware index on its driver, description, device number, net handle
    ''' (0 when no net runs on it), net name and driver device name.
    ''' </summary>
    Public Structure CanHw_struct
        Dim wHWIndex As Short
        Dim sHWName As String
        Dim lHWNumber As Integer
        Dim lNetHandle As Integer
        Dim sNetName As String
        Dim sDeviceName As String
    End Structure
    ''' <summary>
    ''' Fields decoded by AnalyseIdentifier; the masks give 2 bits for priority, 4 bits for each
    ''' type, 5 bits for each number and 8 bits for the command.
    ''' </summary>
    Public Structure NorrolixCanIdentStruct
        Dim wPriority As Short
        Dim wDestType As Short
        Dim wDestNo As Short
        Dim wSourceType As Short
        Dim wSourceNo As Short
        Dim wCommand As Short
    End Structure

    ''' <summary>
    ''' One node found by GetCanNodes. lSortIndex is type * 32 + number, so type 3 number 5 gives
    ''' 101; GetCanNodes matches serial replies to their node by this value.
    ''' </summary>
    Public Structure canNodes_struct
        Dim wDeviceType As Short
        Dim wDeviceNumber As Short
        Dim wPcConnectNumber As Short
        Dim lSortIndex As Integer
        Dim lHardwareTyp As Integer
        Dim sSwVersion As SW_VersionStruct
        Dim fSerialDate As Double
        Dim fSerialNumber As Double
    End Structure
    ''' <summary>
    ''' Init lasts until BaudrateScan starts timing, Scanning while it steps through lBaudField,
    ''' Found once a rate is known, Manual when the rate was chosen in the dialog, and
    ''' SlaveListening while another client owns the scan on the same adapter.
    ''' </summary>
    Public Enum eCanBaudScanStatusEnum
        eBaudrateScanInit = 0
        eBaudrateScanning = 1
        eBaudrateFound = 2
        eBaudrateManual = 3
        eSlaveListening = 4
    End Enum

    Public Const kCanNetName As String = "Zalnenor-CAN"

    Public sCanNetName As String
    ''' <summary>
    ''' Passed as the priority argument, so identifiers built with it have priority 0. kCMID and
    ''' kPCID are the type values 6 and 7 used for the ECU-test side and for this PC.
    ''' </summary>
    Public Const kDCID As Short = 0
    Public Const kCMID As Short = 6
    Public Const kPCID As Short = 7
    Public sNorrolixCanIdent As NorrolixCanIdentStruct
    Public sBufferTemp As String
    ''' <summary>
    ''' This PC's node number in the 5-bit number fields; DuplicateIDCheck may replace it with a
    ''' free value from 1 to 31.
    ''' </summary>
    Public wMyNodeNumber As Short
    Public bCAN_ERR_ILLHW As Boolean
    Public bMyDeviceAvailable As Boolean
    ''' <summary>
    ''' Sixteen entries each, index 0 to 15, the range of the 4-bit type field.
    ''' </summary>
    Public sCanTypesShort(15) As String
    Public sCanTypesShort2(15) As String
    Public sCanTypes(15) As String
    Public sCanTypesMiddle(15) As String
    Public sCanTypesLong(15) As String
    Public eCanBaudScanStatus As eCanBaudScanStatusEnum
    Public bCANBaudrateScan As Boolean
    Public bAutoConnectPerformed As Boolean

    ''' <summary>
    ''' Index into lBaudField of the rate BaudrateScan is currently trying.
    ''' </summary>
    Public wScanBaudIndex As Short
    ''' <summary>
    ''' Used when wDefComm is 5: one fixed identifier and message type replace the packed
    ''' identifiers.
    ''' </summary>
    Public cWrapMsgType As Byte
    Public lWrapRxIdentifier As Integer
    Public lWrapTxIdentifier As Integer

    Public cCanClient As Byte
    Public cCanClientEcuTest As Byte
    Public cCanNet As Byte
    Public cCanHw As Byte
    ''' <summary>
    ''' Base identifier for frames to the selected device; CANSendBytes adds the first payload byte
    ''' to it when wDefComm is 1.
    ''' </summary>
    Public lTxIdentifier As Integer

    Public wDeviceNumber As Short
    Public wDeviceType As Short
    Public sCanTxMessage As CanApi2.TCANMsg
    Public sCanRxMessage As CanApi2.TCANMsg
    Public sCanTxDupMessage As CanApi2.TCANMsg
    Public sCanRx As CanApi2.TCANMsg

    ''' <summary>
    ''' Filled by GetCanNodes; it holds wCanNodeCount valid entries plus one spare entry at the end.
    ''' </summary>
    Public sCanNodes() As canNodes_struct
    Public wCanNodeCount As Short

    ''' <summary>
    ''' InitCAN never fills entry 0, so found adapters sit at 1 to UBound and UBound equals their
    ''' count.
    ''' </summary>
    Public sCanHardware() As CanHw_struct
    ''' <summary>
    ''' 1-based position in sCanHardware of the chosen adapter; 0 means none.
    ''' </summary>
    Public wCanHardwareIndex As Integer
    ''' <summary>
    ''' Adapter and driver name used by the last ECU-test InitCAN; EcuTestDiscon clears them so the
    ''' next call reconnects.
    ''' </summary>
    Public cCanHw_Old As Byte
    Public sCanDevice_Old As String
    ''' <summary>
    ''' Prepares the main client for traffic with the current node numbers. With wDefComm 1 the
    ''' registered range runs from (dest PC node n, source 0/0, command 0) to (dest PC n, source
    ''' 15/31, command 255). For n = 1 that is 58982400 to 59113471, the base plus 131071, so every
    ''' source and command addressed to this node passes. With wDefComm 5 only the single wrap
    ''' identifier is registered. Call this again after wMyNodeNumber, wDeviceType or wDeviceNumber
    ''' change, because DefineMessageObjects rebuilds the frames here.
    ''' </summary>
    Public Sub EnableCanConnection()
        Dim wReturnValue As Integer
        Dim sRegRequestMessage As CanApi2.TCANMsg
        Dim sRegResponseMessage As CanApi2.TCANMsg
        sRegRequestMessage = New CanApi2.TCANMsg
        sRegResponseMessage = New CanApi2.TCANMsg
        If wDefComm = 1 Then
            sRegRequestMessage.lIdentifier = GetCanIdentifier(kDCID, kPCID, wMyNodeNumber, 0, 0, 0)
            sRegRequestMessage.cMsgType = CanApi2.MSGTYPE_EXTENDED
            sRegResponseMessage.lIdentifier = GetCanIdentifier(kDCID, kPCID, wMyNodeNumber, 15, 31, 255)
            sRegResponseMessage.cMsgType = CanApi2.MSGTYPE_EXTENDED
        ElseIf wDefComm = 5 Then
            sRegRequestMessage.lIdentifier = lWrapRxIdentifier
            sRegRequestMessage.cMsgType = cWrapMsgType
            sRegResponseMessage.lIdentifier = lWrapRxIdentifier
            sRegResponseMessage.cMsgType = cWrapMsgType
        End If
        wReturnValue = CanApi2.RegisterMsg(cCanClient, cCanNet, sRegRequestMessage, sRegResponseMessage)
        ' A failed registration is retried once before it is reported; CanError also disconnects,
        ' so the routine stops there.
        If wReturnValue <> 0 Then
            wReturnValue = CanApi2.RegisterMsg(cCanClient, cCanNet, sRegRequestMessage, sRegResponseMessage)
            If wReturnValue <> 0 Then
                CanError("CanApi2.RegisterMsg", wReturnValue)
                Exit Sub
            End If
        End If

        DefineMessageObjects()

        ' The adapter is reset only when its status word is nonzero, so a healthy bus keeps
        ' running; ResetClient then empties this client's queue.
        wReturnValue = CanApi2.Status(cCanHw)
        If wReturnValue <> 0 Then
            wReturnValue = CanApi2.ResetHardware(cCanHw)
            If wReturnValue <> 0 Then
                CanError("CanApi2.ResetHardware", wReturnValue)
                Exit Sub
            End If
        End If

        wReturnValue = CanApi2.ResetClient(cCanClient)
        If wReturnValue <> 0 Then
            CanError("CanApi2.ResetClient", wReturnValue)
        End If

    End Sub

    ''' <summary>
    ''' Sets up the separate ECU-test client for one device. Earlier registrations of that client
    ''' are dropped first. The range registered runs from command 0 to command 255, with priority 2,
    ''' destination kCMID node lMyNodeNo and source lDeviceType/lDeviceNodeNo, so only the command
    ''' byte varies. sMsgCMTx and sMsgCMRx get the mirror identifiers with priority 0 and an 8-byte
    ''' data buffer, and CAN_EcuTestSendandResponse later rewrites the command byte of sMsgCMTx.
    ''' </summary>
    Public Sub EnableCanConnectionEcuTest(ByVal lMyNodeNo As Long, ByVal lDeviceType As Long, ByVal lDeviceNodeNo As Long)
        Dim wReturnValue As Integer
        Dim sRegRequestMessage As CanApi2.TCANMsg
        Dim sRegResponseMessage As CanApi2.TCANMsg
        sRegRequestMessage = New CanApi2.TCANMsg
        sRegResponseMessage = New CanApi2.TCANMsg

        wReturnValue = CanApi2.RemoveAllMsgs(cCanClientEcuTest, cCanNet)
        If wReturnValue <> 0 Then
            CanError("CAN_RemoveAllMsgs", wReturnValue)
            Exit Sub
        End If

        sRegRequestMessage.lIdentifier = GetCanIdentifier(2, kCMID, lMyNodeNo, lDeviceType, lDeviceNodeNo, 0)
        sRegRequestMessage.cMsgType = CanApi2.MSGTYPE_EXTENDED
        sRegResponseMessage.lIdentifier = GetCanIdentifier(2, kCMID, lMyNodeNo, lDeviceType, lDeviceNodeNo, 255)
        sRegResponseMessage.cMsgType = CanApi2.MSGTYPE_EXTENDED

        wReturnValue = CanApi2.RegisterMsg(cCanClientEcuTest, cCanNet, sRegRequestMessage, sRegResponseMessage)
        If wReturnValue <> 0 Then
            wReturnValue = CanApi2.RegisterMsg(cCanClientEcuTest, cCanNet, sRegRequestMessage, sRegResponseMessage)
            If wReturnValue <> 0 Then
                CanError("CAN_RegisterMsg", wReturnValue)
                Exit Sub
            End If
        End If

        With sMsgCMTx
            .lIdentifier = GetCanIdentifier(0, lDeviceType, lDeviceNodeNo, kCMID, lMyNodeNo, 0)
            .cMsgType = CanApi2.MSGTYPE_EXTENDED
            .cData = Array.CreateInstance(GetType(Byte), 8)
        End With
        With sMsgCMRx
            .lIdentifier = GetCanIdentifier(0, kCMID, lMyNodeNo, lDeviceType, lDeviceNodeNo, 0)
            .cMsgType = CanApi2.MSGTYPE_EXTENDED
            .cData = Array.CreateInstance(GetType(Byte), 8)
        End With
        wReturnValue = CanApi2.ResetClient(cCanClientEcuTest)
        If wReturnValue <> 0 Then
            CanError("CAN_ResetClient", wReturnValue)
        End If
    End Sub

    ''' <summary>
    ''' Resets the adapter when its status is nonzero or when bResetHw forces it; by default a
    ''' healthy adapter is left alone.
    ''' </summary>
    Public Sub CanHardwareReset(Optional ByVal bResetHw As Boolean = False)
        Dim wReturnValue As Integer

        wReturnValue = CanApi2.Status(cCanHw)
        If wReturnValue <> 0 Or bResetHw Then
            wReturnValue = CanApi2.ResetHardware(cCanHw)
            If wReturnValue <> 0 Then
                CanError("CanApi2.ResetHardware", wReturnValue)
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Prepares one scan step. Every extended identifier from 0 to MAX_EXTENDED_ID is registered,
    ''' so any frame on the bus counts as proof of a matching rate. The adapter is always reset,
    ''' which applies a newly set rate, and the client queue is emptied so that only frames received
    ''' at the new rate are read.
    ''' </summary>
    Public Sub EnableBaudrateScan()
        Dim wReturnValue As Integer
        Dim sRegRequestMessage As CanApi2.TCANMsg
        Dim sRegResponseMessage As CanApi2.TCANMsg
        sRegRequestMessage = New CanApi2.TCANMsg
        sRegResponseMessage = New CanApi2.TCANMsg

        sRegRequestMessage.lIdentifier = 0
        sRegRequestMessage.cMsgType = CanApi2.MSGTYPE_EXTENDED
        sRegResponseMessage.lIdentifier = CanApi2.MAX_EXTENDED_ID
        sRegResponseMessage.cMsgType = CanApi2.MSGTYPE_EXTENDED
        wReturnValue = CanApi2.RegisterMsg(cCanClient, cCanNet, sRegRequestMessage, sRegResponseMessage)
        If wReturnValue <> 0 Then
            wReturnValue = CanApi2.RegisterMsg(cCanClient, cCanNet, sRegRequestMessage, sRegResponseMessage)
            If wReturnValue <> 0 Then
                CanError("CanApi2.RegisterMsg", wReturnValue)
                Exit Sub
            End If
        End If

        wReturnValue = CanApi2.ResetHardware(cCanHw)
        If wReturnValue <> 0 Then
            CanError("CanApi2.ResetHardware", wReturnValue)
            Exit Sub
        End If
        wReturnValue = CanApi2.ResetClient(cCanClient)
        If wReturnValue <> 0 Then
            CanError("CanApi2.ResetClient", wReturnValue)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Writes the adapter's device number parameter for hardware index wHWIndex and returns the
    ''' CanApi2 result code, 0 on success.
    ''' </summary>
    Public Function SetDeviceNr(ByVal wHWIndex As Short, ByVal lNewNumber As Integer) As Integer
        SetDeviceNr = CanApi2.SetHwParam(wHWIndex, CanApi2.HwParam.DEV_NR, lNewNumber)
    End Function
    ''' <summary>
    ''' Finds the adapters and connects one client. Each driver name is probed on hardware indices
    ''' 16 down to 1, and the index whose net is already named kCanNetName is remembered. The normal
    ''' client then either reads the rate of a net it joins or, when it owns the adapter, starts a
    ''' scan; the ECU-test client writes a fixed rate instead. bEcuTestCan or bCannInit is cleared
    ''' first and set again only when an adapter is chosen. lCanDeviceNo picks the ECU-test adapter
    ''' by device number, and bMsg False suppresses the no-adapter message.
    ''' </summary>
    Public Sub InitCAN(Optional ByVal bEcuTest As Boolean = False, Optional ByVal lTestBaudrate As Integer = 0, Optional ByVal lCanDeviceNo As Integer = 255, Optional ByVal bMsg As Boolean = True)
        Dim wReturnValue As Integer
        Dim lPcanHardwareNumber As Integer
        Dim lPcanHardwareType As Integer
        Dim wIndex As Integer
        Dim lExistingNetHandle As Integer
        Dim lNewBaudRate As Integer = 0
        Dim wHardwareIndexOfMyNet As Short
        Dim sAllDeviceNames() As String = New String() {"pcan_isa", "pcan_dng", "pcan_pci", "pcan_usb", "pcan_lan"}
        Dim wDev As Integer
        Dim sNetName As String
        Dim NetStr As New System.Text.StringBuilder(21)
        Dim HwStr As New System.Text.StringBuilder(21)
        Dim lClients As Integer
        Dim lMyClient As Integer
        Dim cMyClient As Byte
        Dim sClientName As String
        If bEcuTest Then
            sClientName = "FenneVik 2000-EcuTest"
            bEcuTestCan = False
        Else
            bCannInit = False
            sClientName = "FenneVik 2000"
        End If
        sCanNetName = kCanNetName
        wHardwareIndexOfMyNet = 0
        bCAN_ERR_ILLHW = False
        eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateScanInit
        bCANBaudrateScan = False
        bAutoConnectPerformed = False
        ReDim sCanHardware(0)
        ' A driver name that SetDeviceName rejects is skipped; for accepted names, an index that
        ' answers GET_TYP is taken as present.
        For wDev = 0 To UBound(sAllDeviceNames)
            wReturnValue = CanApi2.SetDeviceName(sAllDeviceNames(wDev))
            If wReturnValue = 0 Then
                For wIndex = 16 To 1 Step -1
                    wReturnValue = CanApi2.GetHwParam(wIndex, CanApi2.HwParam.GET_TYP, lPcanHardwareType, 0)
                    If wReturnValue = 0 Then
                        ReDim Preserve sCanHardware(UBound(sCanHardware) + 1)
                        HwStr = New System.Text.StringBuilder(21)
                        wReturnValue = CanApi2.GetHwParam(wIndex, CanApi2.HwParam.GET_DSC, HwStr, 21)
                        wReturnValue = CanApi2.GetHwParam(wIndex, CanApi2.HwParam.DEV_NR, lPcanHardwareNumber, 0)
                        sCanHardware(UBound(sCanHardware)).wHWIndex = wIndex
                        sCanHardware(UBound(sCanHardware)).sHWName = HwStr.ToString
                        sCanHardware(UBound(sCanHardware)).lHWNumber = lPcanHardwareNumber
                        sCanHardware(UBound(sCanHardware)).sDeviceName = sAllDeviceNames(wDev)
                        wReturnValue = CanApi2.GetHwParam(wIndex, CanApi2.HwParam.NET_HND, lPcanHardwareNumber, 0)
                        sCanHardware(UBound(sCanHardware)).lNetHandle = lPcanHardwareNumber
                        ' A net handle of 0 means no net runs on that adapter, so its net name
                        ' stays empty.
                        If lPcanHardwareNumber <> 0 Then
                            NetStr = New System.Text.StringBuilder(21)
                            wReturnValue = CanApi2.GetNetParam(lPcanHardwareNumber, CanApi2.NetParam.GET_NET_NAME, NetStr, 21)
                            sNetName = NetStr.ToString
                            If sNetName = kCanNetName Then
                                wHardwareIndexOfMyNet = wIndex
                            End If
                        Else
                            sNetName = ""
                        End If
                        sCanHardware(UBound(sCanHardware)).sNetName = sNetName
                    End If
                Next wIndex
            End If
        Next wDev
        If UBound(sCanHardware) = 0 And bMsg Then
            ' The text is cut after its first period; InStr gives a 1-based position, so the
            ' period is kept. Without a period InStr gives 0 and the text is empty.
            NORROLIXMsgBox(sLanguage(711).Substring(0, InStr(sLanguage(711), ".")), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly Or MsgBoxStyle.ApplicationModal, sLanguage(1), -1)
        End If
        If UBound(sCanHardware) > 0 Then
            ' With one adapter it is taken directly. With several, the ECU test takes the first
            ' unless an entry's device number equals lCanDeviceNo, and command mode takes the
            ' first. Otherwise the dialog's choice in wGlobalHandOver is used, where 0 means none
            ' was picked.
            If UBound(sCanHardware) > 1 Then
                If bEcuTest Then
                    wCanHardwareIndex = 1
                    If lCanDeviceNo >= 0 Then
                        For wIndex = 1 To UBound(sCanHardware)
                            If sCanHardware(wIndex).lHWNumber = lCanDeviceNo Then
                                wCanHardwareIndex = wIndex
                                Exit For
                            End If
                        Next wIndex
                    End If
                Else
                    If Not bInCommandMode Then
                        Dim SelectCANHW As New frmSelectCanHW
                        ShowModalWindow(SelectCANHW)
                        wCanHardwareIndex = wGlobalHandOver
                    Else
                        wCanHardwareIndex = 1
                    End If
                End If
                If wCanHardwareIndex = 0 Then
                    NORROLIXMsgBox(sLanguage(1087) & vbCrLf & "FenneVik " & sLanguage(712), MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, "FenneVik", -1)
                End If
            Else
                wCanHardwareIndex = 1
            End If
            If wCanHardwareIndex > 0 Then
                If bEcuTest Then
                    bEcuTestCan = True
                Else
                    bCannInit = True
                End If
                ' An ECU-test call keeps the existing connection unless both the hardware index
                ' and the driver name differ from the last ECU-test adapter; the normal client
                ' always goes through the connect steps.
                If Not bEcuTest OrElse (cCanHw_Old <> sCanHardware(wCanHardwareIndex).wHWIndex And sCanDevice_Old <> sCanHardware(wCanHardwareIndex).sDeviceName) Then
                    cCanHw = sCanHardware(wCanHardwareIndex).wHWIndex
                    If bEcuTest Then
                        cCanHw_Old = cCanHw
                        sCanDevice_Old = sCanHardware(wCanHardwareIndex).sDeviceName
                    End If
                    ' The probing loop called SetDeviceName for every driver name, so the chosen
                    ' adapter's driver is set again before its parameters are read.
                    wReturnValue = CanApi2.SetDeviceName(sCanHardware(wCanHardwareIndex).sDeviceName)
                    If wReturnValue <> 0 Then
                        CanError("CAN_SetDeviceName", wReturnValue)
                        Exit Sub
                    End If
                    wReturnValue = CanApi2.GetHwParam(cCanHw, CanApi2.HwParam.NET_HND, lExistingNetHandle, 0)
                    If wReturnValue <> 0 Then
                        CanError("CanApi2.GetHwParam", wReturnValue)
                        Exit Sub
                    End If
                    ' No net runs on this adapter yet. If the named net already runs on another
                    ' adapter, the name gets this hardware index as a prefix, so adapter 3 uses
                    ' "3-" followed by kCanNetName and the two nets can coexist.
                    If lExistingNetHandle = 0 Then
                        If wHardwareIndexOfMyNet > 0 And cCanHw <> wHardwareIndexOfMyNet Then
                            sCanNetName = Trim(cCanHw) & "-" & sCanNetName
                        End If
                        wReturnValue = CanApi2.RegisterClient(sClientName, lExistingNetHandle, cMyClient)
                        If wReturnValue <> 0 Then
                            CanError("CanApi2.RegisterClient", wReturnValue)
                            Exit Sub
                        End If
                        wReturnValue = CanApi2.ConnectToNet(cMyClient, sCanNetName, cCanNet)
                        ' ERR_ILLNET is the invalid net handle code, meaning no net with this name is
                        ' registered yet. The net is registered and the connect tried again.
                        If wReturnValue = CanApi2.ERR_ILLNET Then
                            RegisterNet()
                            wReturnValue = CanApi2.ConnectToNet(cMyClient, sCanNetName, cCanNet)
                            If wReturnValue <> 0 Then
                                CanApi2.RemoveClient(cMyClient)
                                CanError("CanApi2.ConnectToNet", wReturnValue)
                                Exit Sub
                            End If
                        Else
                            ' A net of that name exists. When it sits on a different adapter it is
                            ' removed and registered again on this one; if the removal fails, the
                            ' net stays where it is and cCanHw is switched to its adapter instead.
                            wReturnValue = CanApi2.GetNetParam(cCanNet, CanApi2.NetParam.GET_HW_HND, lExistingNetHandle, 0)
                            If wReturnValue <> 0 Then
                                CanError("CanApi2.GetNetParam", wReturnValue)
                                Exit Sub
                            End If
                            If cCanHw <> lExistingNetHandle Then
                                CanApi2.DisconnectFromNet(cMyClient, cCanNet)
                                wReturnValue = CanApi2.RemoveNet(cCanNet)
                                If wReturnValue <> 0 Then
                                    cCanHw = lExistingNetHandle
                                Else
                                    RegisterNet()
                                End If
                                wReturnValue = CanApi2.ConnectToNet(cMyClient, sCanNetName, cCanNet)
                                If wReturnValue <> 0 Then
                                    CanApi2.RemoveClient(cMyClient)
                                    CanError("CanApi2.ConnectToNet", wReturnValue)
                                    Exit Sub
                                End If
                            End If
                        End If
                        If Not bEcuTest Then
                            ' For the lan driver the net's rate is only read and taken as found.
                            ' Other adapters get NO_AUTO_RESET set to -1, marking this client as
                            ' the one running the scan. Scanning then starts from
                            ' wCanBaudRateIndex through EnableBaudrateScan, and BaudrateScan
                            ' continues it.
                            If sCanHardware(wCanHardwareIndex).sDeviceName = "pcan_lan" Then
                                GetNetBaudrate()
                                eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound
                            Else
                                wReturnValue = CanApi2.SetHwParam(cCanHw, CanApi2.HwParam.NO_AUTO_RESET, -1)
                                If wReturnValue <> 0 Then
                                    CanError("CanApi2.SetHwParam", wReturnValue)
                                    Exit Sub
                                End If
                                bCANBaudrateScan = True
                                cCanClient = cMyClient
                                EnableBaudrateScan()
                            End If
                        Else
                            ' The values are BTR0/BTR1 register pairs written through
                            ' CanApi2.HwParam.BTR0BTR1. Any speed other than the four listed uses the 250
                            ' value.
                            Select Case Val(lTestBaudrate)
                                Case 125
                                    lNewBaudRate = &H833A
                                Case 250
                                    lNewBaudRate = &H813A
                                Case 500
                                    lNewBaudRate = &H803A
                                Case 1000
                                    lNewBaudRate = &H14
                                Case Else
                                    lNewBaudRate = &H813A
                            End Select
                            wReturnValue = CanApi2.SetHwParam(cCanHw, CanApi2.HwParam.BTR0BTR1, lNewBaudRate)
                            If wReturnValue <> 0 Then
                                CanError("CAN_SetHwParam", wReturnValue)
                                Exit Sub
                            End If
                        End If
                    Else
                        ' A net already runs on the adapter, so this client joins it under that
                        ' net's name rather than creating one.
                        NetStr = New System.Text.StringBuilder(21)
                        wReturnValue = CanApi2.GetNetParam(lExistingNetHandle, CanApi2.NetParam.GET_NET_NAME, NetStr, 21)
                        If wReturnValue <> 0 Then
                            CanError("CanApi2.GetNetParam", wReturnValue)
                            Exit Sub
                        End If
                        sCanNetName = NetStr.ToString

                        wReturnValue = CanApi2.GetHwParam(cCanHw, CanApi2.HwParam.NO_AUTO_RESET, lExistingNetHandle, 0)
                        If wReturnValue <> 0 Then
                            CanError("CanApi2.GetHwParam", wReturnValue)
                            Exit Sub
                        End If
                        ' When NO_AUTO_RESET reads 1, no client is registered here and the state
                        ' becomes eSlaveListening, in which BaudrateScan polls until that value
                        ' drops to 0. Otherwise the rate is settled: the client registers, joins,
                        ' sets up its messages and node number, and reads the rate.
                        If lExistingNetHandle = 1 Then
                            bCANBaudrateScan = True
                            eCanBaudScanStatus = eCanBaudScanStatusEnum.eSlaveListening
                        Else
                            eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound
                            wReturnValue = CanApi2.RegisterClient(sClientName, lExistingNetHandle, cMyClient)
                            If wReturnValue <> 0 Then
                                CanError("CanApi2.RegisterClient", wReturnValue)
                                Exit Sub
                            End If
                            wReturnValue = CanApi2.ConnectToNet(cMyClient, sCanNetName, cCanNet)
                            If wReturnValue <> 0 Then
                                CanApi2.RemoveClient(cMyClient)
                                CanError("CanApi2.ConnectToNet", wReturnValue)
                                Exit Sub
                            End If
                            If Not bEcuTest Then
                                cCanClient = cMyClient
                                EnableCanConnection()
                                DuplicateIDCheck()
                            End If
                            GetNetBaudrate()

                            lClients = GetNetClients(lMyClient)
                            If Not lClients = lMyClient Then
                                sClientName = sLanguage(708) & " " & CStr(16000 / (2 * (CShort(Int(lNewBaudRate / 256) And 63) + 1) * (3 + (lNewBaudRate And 15) + (Int(lNewBaudRate / 16) And 7)))) & " kBaud"
                                sClientName = Replace("Can't change baudrate, because net 'xxx' is already occupied.", "xxx", sCanNetName) & vbCrLf & sClientName
                            End If
                            ' Auto-connect starts communication at most once per InitCAN, because
                            ' bAutoConnectPerformed was cleared at the start; the demo version and
                            ' command mode never auto-connect.
                            If Not bDemoVersion And bAutoConnect And Not bInCommandMode And Not bAutoConnectPerformed Then
                                bAutoConnectPerformed = True
                                gfrmMain.MenuItemStartStopComm_Click(Nothing, Nothing)
                            End If
                        End If
                    End If
                End If
            End If
        Else
            cCanHw = 0
            wCanHardwareIndex = 0
        End If

        ' The handle is stored whether or not a client was registered in this call; a Byte local
        ' that was never set holds 0.
        If Not bEcuTest And Not bAutoConnectPerformed Then
            SetStatus(0)
        End If
        If Not bEcuTest Then
            cCanClient = cMyClient
        Else
            cCanClientEcuTest = cMyClient
        End If
    End Sub

    ''' <summary>
    ''' Reads cCanNet's rate into lBaudField, so that RegisterNet and the scan start from it.
    ''' </summary>
    Private Sub GetNetBaudrate()
        Dim lBaudrate As Integer
        Dim wReturnValue As Long
        Dim wIndex2 As Integer
        wReturnValue = CanApi2.GetNetParam(cCanNet, CanApi2.NetParam.GET_BAUDRATE, lBaudrate, 0)
        If wReturnValue <> 0 Then
            CanError("CAN_GetNetParam", wReturnValue)
            Exit Sub
        End If
        ' The rate comes back as the unsigned 16-bit bus timing word, as lBaudField holds it
        ' (&H833A = 33594) and RegisterNet takes it.
        ' A rate not yet in lBaudField is stored in the first slot holding -1. If there is no
        ' match and no free slot, the index stays -1.
        wCanBaudRateIndex = -1
        For wIndex2 = 0 To UBound(lBaudField)
            If lBaudField(wIndex2) = lBaudrate Then
                wCanBaudRateIndex = wIndex2
                Exit For
            ElseIf lBaudField(wIndex2) = -1 Then
                lBaudField(wIndex2) = lBaudrate
                wCanBaudRateIndex = wIndex2
                Exit For
            End If
        Next wIndex2

    End Sub
    ''' <summary>
    ''' Registers sCanNetName on cCanHw at the rate lBaudField(wCanBaudRateIndex), trying net
    ''' handles 1 to 32 and keeping the first one accepted in cCanNet. When all 32 fail, cCanNet
    ''' stays 0 and the failure is reported. Exceptions are shown in a message box rather than
    ''' passed on.
    ''' </summary>
    Private Sub RegisterNet()
        Dim wIndex1 As Byte
        Dim wReturnValue As Integer

        cCanNet = 0
        Try
            For wIndex1 = 1 To 32
                wReturnValue = CanApi2.RegisterNet(wIndex1, sCanNetName, cCanHw, lBaudField(wCanBaudRateIndex))
                If wReturnValue = 0 Then
                    cCanNet = wIndex1
                    Exit For
                End If
            Next wIndex1
            If cCanNet = 0 Then
                CanError("CanApi2.RegisterNet", wReturnValue)
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the number of clients on cCanNet. lMyClientsCount counts only those named exactly
    ''' "FenneVik 2000", so the ECU-test client is not included.
    ''' </summary>
    Private Function GetNetClients(Optional ByRef lMyClientsCount As Integer = 0) As Integer
        Dim lClients As Integer
        Dim wReturnValue As Integer
        Dim wIndex2 As Integer
        Dim ClientsByte(64) As Byte
        Dim ClientStr As New System.Text.StringBuilder(41)

        lMyClientsCount = 0
        ' Each of the 64 returned bytes describes one client slot; only slots marked existent are
        ' counted and have their names read.
        CanApi2.GetNetParam(cCanNet, CanApi2.NetParam.GET_CLIENTS, ClientsByte, 64)
        lClients = 0
        For wIndex2 = 0 To 63
            If ClientsByte(wIndex2) = CanApi2.Net_Client.NETCLIENT_EXISTENT Then
                lClients += 1
                wReturnValue = CanApi2.GetClientParam(wIndex2, CanApi2.ClientParam.GET_NAME, ClientStr, 41)
                If ClientStr.ToString = "FenneVik 2000" Then
                    lMyClientsCount += 1
                End If
            End If
        Next wIndex2

        GetNetClients = lClients
    End Function

    ''' <summary>
    ''' One step of the rate scan, meant to be called repeatedly while bCANBaudrateScan is set;
    ''' lStartTime is static, so the step timer survives between calls. In eSlaveListening it
    ''' watches another client's scan. Otherwise it reads one frame and either accepts the current
    ''' rate or, after a dwell time, moves on to the next.
    ''' </summary>
    Public Sub BaudrateScan()
        Dim wReturnValue As Integer
        Dim sTimestamp As CanApi2.TCANTimestamp
        Dim cData As Byte
        Dim sMsg As CanApi2.TCANMsg
        Dim lCanHwMode As Integer
        Dim lClients As Integer
        Dim wIndex2 As Integer
        Static lStartTime As Integer
        If eCanBaudScanStatus = eCanBaudScanStatusEnum.eSlaveListening Then
            wReturnValue = CanApi2.GetHwParam(cCanHw, CanApi2.HwParam.NO_AUTO_RESET, lCanHwMode, 0)
            If wReturnValue <> 0 Then
                CanError("CanApi2.GetHwParam", wReturnValue)
                Exit Sub
            End If
            ' NO_AUTO_RESET back at 0 means the other scan has ended. If no net remains on the
            ' adapter, this client takes over: it connects, moving or registering the net as
            ' InitCAN does, marks the adapter with -1 and restarts the scan from
            ' eBaudrateScanInit.
            If lCanHwMode = 0 Then
                wReturnValue = CanApi2.GetHwParam(cCanHw, CanApi2.HwParam.NET_HND, lCanHwMode, 0)
                If wReturnValue <> 0 Then
                    CanError("CanApi2.GetHwParam", wReturnValue)
                    Exit Sub
                ElseIf lCanHwMode = 0 Then
                    eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateScanInit
                    wReturnValue = CanApi2.RegisterClient("FenneVik 2000", lClients, cCanClient)
                    If wReturnValue <> 0 Then
                        CanError("CanApi2.RegisterClient", wReturnValue)
                        Exit Sub
                    End If
                    wReturnValue = CanApi2.ConnectToNet(cCanClient, sCanNetName, cCanNet)
                    If wReturnValue = CanApi2.ERR_ILLNET Then
                        RegisterNet()
                        wReturnValue = CanApi2.ConnectToNet(cCanClient, sCanNetName, cCanNet)
                        If wReturnValue <> 0 Then
                            CanError("CanApi2.ConnectToNet", wReturnValue)
                            Exit Sub
                        End If
                    Else
                        wReturnValue = CanApi2.GetNetParam(cCanNet, CanApi2.NetParam.GET_HW_HND, lCanHwMode, 0)
                        If wReturnValue <> 0 Then
                            CanError("CanApi2.GetNetParam", wReturnValue)
                            Exit Sub
                        End If
                        If cCanHw <> lCanHwMode Then
                            CanApi2.DisconnectFromNet(cCanClient, cCanNet)
                            wReturnValue = CanApi2.RemoveNet(cCanNet)
                            If wReturnValue <> 0 Then
                                CanError("CanApi2.RemoveNet", wReturnValue)
                                Exit Sub
                            End If
                            RegisterNet()
                            wReturnValue = CanApi2.ConnectToNet(cCanClient, sCanNetName, cCanNet)
                            If wReturnValue <> 0 Then
                                CanError("CanApi2.ConnectToNet", wReturnValue)
                                Exit Sub
                            End If
                        End If
                    End If
                    wReturnValue = CanApi2.SetHwParam(cCanHw, CanApi2.HwParam.NO_AUTO_RESET, -1)
                    If wReturnValue <> 0 Then
                        CanError("CanApi2.SetHwParam", wReturnValue)
                        Exit Sub
                    End If
                    EnableBaudrateScan()
                Else
                    ' A net remains, so the client joins it and adopts its rate, with the same
                    ' lBaudField lookup as GetNetBaudrate, and then sets up traffic as after a
                    ' successful scan.
                    wReturnValue = CanApi2.RegisterClient("FenneVik 2000", lClients, cCanClient)
                    If wReturnValue <> 0 Then
                        CanError("CanApi2.RegisterClient", wReturnValue)
                        Exit Sub
                    End If
                    wReturnValue = CanApi2.ConnectToNet(cCanClient, sCanNetName, cCanNet)
                    If wReturnValue <> 0 Then
                        CanError("CanApi2.ConnectToNet", wReturnValue)
                        Exit Sub
                    End If
                    wReturnValue = CanApi2.GetNetParam(cCanNet, CanApi2.NetParam.GET_BAUDRATE, lCanHwMode, 0)
                    If wReturnValue <> 0 Then
                        CanError("CanApi2.GetNetParam", wReturnValue)
                        Exit Sub
                    End If
                    wCanBaudRateIndex = -1
                    For wIndex2 = 0 To UBound(lBaudField)
                        If lBaudField(wIndex2) = lCanHwMode Then
                            wCanBaudRateIndex = wIndex2
                            Exit For
                        ElseIf lBaudField(wIndex2) = -1 Then
                            lBaudField(wIndex2) = lCanHwMode
                            wCanBaudRateIndex = wIndex2
                            Exit For
                        End If
                    Next wIndex2

                    eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound
                    bCANBaudrateScan = False
                    EnableCanConnection()
                    DuplicateIDCheck()
                    gfrmMain.Text = GetProgramName()
                    If Not bDemoVersion And bAutoConnect And Not bInCommandMode And Not bAutoConnectPerformed Then
                        bAutoConnectPerformed = True
                        gfrmMain.MenuItemStartStopComm_Click(Nothing, Nothing)
                    End If
                End If
            End If
        Else
            ' The first step after Init starts from the rate in wCanBaudRateIndex and starts the
            ' dwell timer.
            If eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateScanInit Then
                wScanBaudIndex = wCanBaudRateIndex
                lStartTime = GetWinMsTimer()
                eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateScanning
            End If
            wReturnValue = CanApi2.Read(cCanClient, sMsg, cData, sTimestamp)
            ' Any extended frame means the bus runs at the rate just tried, since every extended
            ' identifier is registered. NO_AUTO_RESET goes back to 0 to end the scan mark, and the
            ' tried index becomes the working rate.
            If wReturnValue = 0 AndAlso sMsg.cMsgType = CanApi2.MSGTYPE_EXTENDED Then
                wReturnValue = CanApi2.SetHwParam(cCanHw, CanApi2.HwParam.NO_AUTO_RESET, 0)
                If wReturnValue <> 0 Then
                    CanError("CanApi2.SetHwParam", wReturnValue)
                    Exit Sub
                End If
                eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound
                bCANBaudrateScan = False
                wCanBaudRateIndex = wScanBaudIndex
                EnableCanConnection()
                DuplicateIDCheck()
                gfrmMain.Text = GetProgramName()
                If Not bDemoVersion And bAutoConnect And Not bInCommandMode And Not bAutoConnectPerformed Then
                    bAutoConnectPerformed = True
                    gfrmMain.MenuItemStartStopComm_Click(Nothing, Nothing)
                End If
            Else
                ' Each rate is tried for more than 623 ms. The index wraps to 0 past the last slot
                ' or at the first unused slot holding -1: with three rates stored and slot 3 at
                ' -1, index 2 moves to 0. Parameter 7 is set to the new rate, and
                ' EnableBaudrateScan resets the adapter to apply it.
                If GetWinMsTimer() - lStartTime > 623 Then
                    lStartTime = GetWinMsTimer()
                    If wScanBaudIndex = UBound(lBaudField) Then
                        wScanBaudIndex = 0
                    Else
                        wScanBaudIndex = wScanBaudIndex + 1
                        If lBaudField(wScanBaudIndex) = -1 Then
                            wScanBaudIndex = 0
                        End If
                    End If
                    wReturnValue = CanApi2.SetHwParam(cCanHw, 7, lBaudField(wScanBaudIndex))
                    If wReturnValue <> 0 Then
                        CanError("CanApi2.SetHwParam", wReturnValue)
                        Exit Sub
                    End If
                    EnableBaudrateScan()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Decides before communication starts whether the rate can be used; only wDefComm 1 and 5 are
    ''' checked, and all others pass. While another client's scan is being watched it refuses. A
    ''' found rate with a healthy status passes, as does a net shared with more than one client.
    ''' Otherwise the rate dialog is shown. A wGlobalReturnValue of -1 means a rate was chosen; it
    ''' is written with parameters 49 and 7 and marked eBaudrateManual before the connection is set
    ''' up.
    ''' </summary>
    Public Function CheckCanBaudrate() As Boolean
        Dim wReturnValue As Integer
        Dim lClientsCount As Integer
        If wDefComm = 1 Or wDefComm = 5 Then
            If eCanBaudScanStatus = eCanBaudScanStatusEnum.eSlaveListening Then
                NORROLIXMsgBox(Replace(sLanguage(826), "xxx", "FenneVik"), MsgBoxStyle.Exclamation, sLanguage(1), -1)
                Return False
            End If
            wReturnValue = CanApi2.Status(cCanHw)
            If (eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound And wReturnValue = 0) Or GetNetClients(lClientsCount) > 1 Then
                CheckCanBaudrate = True
            Else
                Using SelectCanBaud As New frmSelectCanBaud
                    ShowModalWindow(SelectCanBaud)
                End Using
                Call RefreshOpenForms()
                If wGlobalReturnValue = -1 Then
                    wReturnValue = CanApi2.SetHwParam(cCanHw, 49, 0)
                    If wReturnValue <> 0 Then
                        CanError("CanApi2.SetHwParam", wReturnValue)
                        Return False
                    Else
                        wReturnValue = CanApi2.SetHwParam(cCanHw, 7, lBaudField(wCanBaudRateIndex))
                        If wReturnValue <> 0 Then
                            CanError("CanApi2.SetHwParam", wReturnValue)
                            Return False
                        End If
                    End If
                    eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateManual
                    bCANBaudrateScan = False
                    EnableCanConnection()
                    DuplicateIDCheck()
                    gfrmMain.Text = GetProgramName()
                    Return True
                Else
                    Return False
                End If
            End If
        Else
            CheckCanBaudrate = True
        End If
    End Function

    ''' <summary>
    ''' Restarts scanning only when this client is alone on the net, since a new rate would disturb
    ''' other clients; with others present, the current rate stays found.
    ''' </summary>
    Public Sub RescanCanBaudrate()
        Dim wReturnValue As Integer
        Dim lClientsCount As Integer
        If GetNetClients(lClientsCount) = 1 Then
            wReturnValue = CanApi2.SetHwParam(cCanHw, CanApi2.HwParam.NO_AUTO_RESET, -1)
            If wReturnValue <> 0 Then
                CanError("CanApi2.SetHwParam", wReturnValue)
                Exit Sub
            Else
                bCANBaudrateScan = True
                eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateScanInit
                EnableBaudrateScan()
                SetStatus(0)
            End If
        Else
            eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound
        End If
    End Sub

    ''' <summary>
    ''' Polled watchdog for the controller status. When offline, not initializing and with a found
    ''' rate, status bits selected by mask 24 that stay set for more than 500 ms start a rescan. A
    ''' clear status, or any other state, restarts the timer. A timer value below the stored start,
    ''' as after a wrap, restarts the wait instead of giving a negative span.
    ''' </summary>
    Public Sub CheckCanControllerState()
        Static lReScanCanTime As Integer
        Dim wReturnValue As Integer
        If Not bOnline And Not bComInit And eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound Then
            wReturnValue = CanApi2.Status(cCanHw)
            If (wReturnValue And 24) <> 0 Then
                If GetWinMsTimer() < lReScanCanTime Then
                    lReScanCanTime = GetWinMsTimer()
                End If
                If GetWinMsTimer() - lReScanCanTime > 500 Then
                    RescanCanBaudrate()
                    lReScanCanTime = GetWinMsTimer()
                End If
            Else
                lReScanCanTime = GetWinMsTimer()
            End If
        Else
            lReScanCanTime = GetWinMsTimer()
        End If
    End Sub

    ''' <summary>
    ''' Builds the three frames from the current node numbers. sCanTxDupMessage goes from PC node n
    ''' to PC node n with command 98 and one data byte, and the duplicate-node check uses it.
    ''' sCanTxMessage is addressed to the selected device, or uses the wrap identifier when wDefComm
    ''' is 5, and sCanRxMessage carries the reverse addressing. Each frame gets a new 8-byte buffer.
    ''' </summary>
    Public Sub DefineMessageObjects()

        With sCanTxDupMessage
            .lIdentifier = GetCanIdentifier(kDCID, kPCID, wMyNodeNumber, kPCID, wMyNodeNumber, 98)
            .cDataLength = 1
            .cMsgType = CanApi2.MSGTYPE_EXTENDED
            .cData = Array.CreateInstance(GetType(Byte), 8)
        End With
        With sCanTxMessage
            If wDefComm = 5 Then
                .lIdentifier = lWrapTxIdentifier
                .cMsgType = cWrapMsgType
            Else
                lTxIdentifier = GetCanIdentifier(kDCID, wDeviceType, wDeviceNumber, kPCID, wMyNodeNumber, 0)
                .lIdentifier = lTxIdentifier
                .cMsgType = CanApi2.MSGTYPE_EXTENDED
            End If
            .cData = Array.CreateInstance(GetType(Byte), 8)
        End With
        With sCanRxMessage
            .lIdentifier = GetCanIdentifier(kDCID, kPCID, wMyNodeNumber, wDeviceType, wDeviceNumber, 0)
            .cMsgType = CanApi2.MSGTYPE_EXTENDED
            .cData = Array.CreateInstance(GetType(Byte), 8)
        End With
    End Sub

    ''' <summary>
    ''' Reports a CanApi2 failure and always disconnects, so callers exit after calling it. Code
    ''' 5120 sets bCAN_ERR_ILLHW and shows its message only while online or while communication is
    ''' initializing. Any other code is shown with the step name and its text.
    ''' </summary>
    Public Sub CanError(ByVal ErrMsg As String, ByVal ErrCode As Integer)
        Dim ErrCodeText As String

        If ErrCode = 5120 Then
            bCAN_ERR_ILLHW = True
            CanDisconnect()
            If bOnline Or bComInit Then
                NORROLIXMsgBox(sLanguage(1142), MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, "FenneVik", -1)
            End If
        Else
            ErrCodeText = GetCanErrText(ErrCode)
            CanDisconnect()
            MsgBox(sLanguage(52) & ": " & ErrMsg & Chr(13) & sLanguage(19) & ": " & ErrCode & Chr(13) & ErrCodeText, MsgBoxStyle.Exclamation, sLanguage(54))
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty string for codes not listed.
    ''' </summary>
    Private Function GetCanErrText(ByVal wErrCode As Integer) As String
        Dim sErrText As String

        sErrText = ""
        Select Case wErrCode
            Case CanApi2.ERR_XMTFULL
                sErrText = "Transmit buffer full"
            Case CanApi2.ERR_OVERRUN
                sErrText = "CAN-controller overrun"
            Case CanApi2.ERR_BUSLIGHT
                sErrText = "Bus light"
            Case CanApi2.ERR_BUSHEAVY
                sErrText = "Bus heavy"
            Case CanApi2.ERR_BUSOFF
                sErrText = "CAN controller is bus-off"
            Case CanApi2.ERR_QRCVEMPTY
                sErrText = "Receive queue is empty"
            Case CanApi2.ERR_QOVERRUN
                sErrText = "Receive queue overrun"
            Case CanApi2.ERR_QXMTFULL
                sErrText = "Transmit queue full"
            Case CanApi2.ERR_REGTEST
                sErrText = "Error on register test"
            Case CanApi2.ERR_NODRIVER
                sErrText = "CAN driver not available"
            Case CanApi2.ERR_HWINUSE
                sErrText = "CAN hardware is used by another net"
            Case CanApi2.ERR_NETINUSE
                sErrText = "Net is used by another client"
            Case CanApi2.ERR_ILLHW
                sErrText = "Invalid hardware handle"
            Case CanApi2.ERR_ILLNET
                sErrText = "Invalid net handle"
            Case CanApi2.ERR_ILLCLIENT
                sErrText = "Invalid client handle"
            Case CanApi2.ERR_RESOURCE
                sErrText = "Can't create ressource (FIFO, Client, Timeout)"
            Case CanApi2.ERR_ILLPARAMTYPE
                sErrText = "Wrong parameter"
            Case CanApi2.ERR_ILLPARAMVAL
                sErrText = "Invalid parameter"
        End Select

        Return sErrText

    End Function

    ''' <summary>
    ''' Sends a string as frames of up to 8 bytes through sCanTxMessage. With wDefComm 1 the first
    ''' byte is not sent but added to lTxIdentifier, so 20 bytes become frames of 8, 8 and 3 data
    ''' bytes on identifier base + first byte. The loop runs at least once, so a payload with no
    ''' data bytes still sends one zero-length frame; GetCanNodes uses this with Chr(0). A failed
    ''' write sets bTimeOut and stops the loop.
    ''' </summary>
    Public Sub CANSendBytes(ByVal sBytes As String)
        Dim wReturnValue As Short
        Dim sDatum As CanApi2.TCANTimestamp
        Dim wLenght As Integer
        Dim cBytesArray(-1) As Byte
        Dim wId As Short
        Dim lStartTime As Integer

        If bCommDebug Then
            CommDebugCommBytes(sBytes, 2)
        End If

        cBytesArray = StringToBytes(sBytes, -1)

        bTimeOut = False
        wLenght = 0
        ' The progress count restarts here unless bProgressBarResetInhibit keeps it accumulating
        ' across calls.
        If Not sWaiting.bProgressBarResetInhibit And sWaiting.bSendProgressBar Then
            sWaiting.lProgressBytesCount = 0
        End If
        lStartTime = GetWinMsTimer() - 1

        Dim i As Integer
        Dim byteCount As Integer
        If wDefComm = 1 Then
            wId = cBytesArray(0)
            i = 1
            byteCount = cBytesArray.Length - 1
        Else
            i = 0
            byteCount = cBytesArray.Length

        End If
        With sCanTxMessage
            Do

                .cDataLength = 0
                Do While .cDataLength < 8 And (wLenght + .cDataLength) < byteCount
                    .cData(.cDataLength) = cBytesArray(i)
                    i = i + 1
                    .cDataLength = .cDataLength + 1
                Loop
                wLenght = wLenght + .cDataLength

                If sWaiting.bSendProgressBar Then
                    sWaiting.lProgressBytesCount = sWaiting.lProgressBytesCount + .cDataLength
                End If

                If wDefComm = 1 Then .lIdentifier = lTxIdentifier + wId

                lStartTime = GetWinMsTimer()
                wReturnValue = CanApi2.Write(cCanClient, cCanNet, sCanTxMessage, sDatum)
                If wReturnValue <> 0 Then
                    bTimeOut = True
                End If
            Loop Until wLenght >= byteCount Or bTimeOut
        End With

    End Sub

    ''' <summary>
    ''' Packs the six fields with shifts of 27, 23, 18, 13 and 8 bits; a field wider than its width
    ''' spills into the next one. GetCanIdentifier(0, 7, 1, 0, 0, 0) is 7 * 8388608 + 262144 =
    ''' 58982400.
    ''' </summary>
    Public Function GetCanIdentifier(ByVal wPriority As Integer, ByVal wDestType As Integer, ByVal wDestNumber As Integer, ByVal wSourceType As Integer, ByVal wSourceNumber As Integer, ByVal wCommand As Integer) As Integer
        GetCanIdentifier = wPriority * (2 ^ 27) + wDestType * (2 ^ 23) + wDestNumber * (2 ^ 18) + wSourceType * (2 ^ 13) + wSourceNumber * (2 ^ 8) + wCommand
    End Function

    ''' <summary>
    ''' Reverses GetCanIdentifier by shifting and masking, so values too wide for a field come back
    ''' truncated. 58982400 decodes to destination type 7, destination number 1 and zeros elsewhere.
    ''' Bit 17 belongs to no field.
    ''' </summary>
    Private Function AnalyseIdentifier(ByRef lIdent As Integer) As NorrolixCanIdentStruct

        With AnalyseIdentifier
            .wCommand = lIdent And 255
            .wSourceNo = (Int(lIdent / (2 ^ 8)) And 31)
            .wSourceType = (Int(lIdent / (2 ^ 13)) And 15)
            .wDestNo = (Int(lIdent / (2 ^ 18)) And 31)
            .wDestType = (Int(lIdent / (2 ^ 23)) And 15)
            .wPriority = (Int(lIdent / (2 ^ 27)) And 3)
        End With
    End Function

    ''' <summary>
    ''' Lists the nodes on the bus. A zero-length request goes to node 0 of each of the 16 device
    ''' types with encryption off, and the transmit base is then restored. Replies addressed to this
    ''' PC are collected until 200 ms pass without a new node, and each new node restarts that wait.
    ''' Command 0 replies create entries and command 1 replies add serial data. Nodes whose full
    ''' reply data repeats an earlier entry are removed at the end.
    ''' </summary>
    Public Sub GetCanNodes()
        Dim wCanReturnValue As Integer
        Dim sDatum As CanApi2.TCANTimestamp
        Dim wDatum As Byte
        Dim sMsg As CanApi2.TCANMsg
        Dim i As Short
        Dim lStartTime As Integer
        Dim sIdent As NorrolixCanIdentStruct
        Dim lTempTxIdentifier As Integer
        Dim eTempCrypt As eCommCrypt_Enum

        Dim colNodeKeys As New Dictionary(Of Integer, String())
        Dim duplicatedNodes As List(Of Integer) = New List(Of Integer)
        Dim colIdentValues As List(Of Short) = New List(Of Short)
        Dim sNodeKey(1) As String
        ' When offline, the receive range for this node is registered first so the replies can be
        ' read.
        If Not bOnline Then
            EnableCanConnection()
        End If

        lTempTxIdentifier = lTxIdentifier
        wCanNodeCount = 0
        ReDim sCanNodes(wCanNodeCount)
        eTempCrypt = eCommCryptType
        eCommCryptType = eCommCrypt_Enum.eCommCryptNone

        For i = 0 To 15
            lTxIdentifier = GetCanIdentifier(kDCID, i, 0, kPCID, wMyNodeNumber, 0)
            Call SendBytes(Chr(&H0))
        Next

        eCommCryptType = eTempCrypt
        lTxIdentifier = lTempTxIdentifier

        Wait(0.2)

        lStartTime = GetWinMsTimer()
        bMyDeviceAvailable = False

        Do
            wCanReturnValue = CanApi2.Read(cCanClient, sMsg, wDatum, sDatum)
            If wCanReturnValue = 0 Then
                sIdent = AnalyseIdentifier(sMsg.lIdentifier)
                If sIdent.wDestType = kPCID And sIdent.wDestNo = wMyNodeNumber Then
                    sNodeKey = New String(1) {String.Empty, String.Empty}
                    colIdentValues.Clear()
                    If sIdent.wCommand = 0 Then
                        With sCanNodes(wCanNodeCount)
                            .wDeviceType = sIdent.wSourceType
                            .wDeviceNumber = sIdent.wSourceNo
                            colIdentValues.AddRange({.wDeviceType, .wDeviceNumber})
                            .lSortIndex = .wDeviceType * 32 + .wDeviceNumber
                            .wPcConnectNumber = sMsg.cData(0)
                            ' The configured device counts as available when its first data byte
                            ' is 0 or this PC's node number.
                            If .wDeviceType = wDeviceType And .wDeviceNumber = wDeviceNumber And (.wPcConnectNumber = 0 Or .wPcConnectNumber = wMyNodeNumber) Then
                                bMyDeviceAvailable = True
                            End If
                            ' Full 8-byte replies carry two big-endian 16-bit values in bytes 2-3
                            ' and 4-5; bytes 2 = 1 and 3 = 2 give hardware type 258. The node key
                            ' is the type, the number and all 8 bytes joined as decimal text.
                            ' Shorter replies leave the key empty, so they are never treated as
                            ' duplicates.
                            If sMsg.cDataLength = 8 Then
                                .lHardwareTyp = sMsg.cData(2) * 256 + sMsg.cData(3)
                                .sSwVersion.lCustomer = sMsg.cData(4) * 256 + sMsg.cData(5)
                                .sSwVersion.lVariant = sMsg.cData(6)
                                .sSwVersion.lChangeIndex = sMsg.cData(7)
                                colIdentValues.AddRange(Array.ConvertAll(sMsg.cData, Function(x) CShort(x)))
                                sNodeKey(0) = String.Join("", colIdentValues.ToArray)

                            Else
                                .lHardwareTyp = 0
                            End If
                            colNodeKeys.Add(wCanNodeCount, sNodeKey)
                            wCanNodeCount += 1
                            ReDim Preserve sCanNodes(wCanNodeCount)
                            lStartTime = GetWinMsTimer()
                        End With
                    End If
                    ' A serial reply is matched to its node by lSortIndex, and the node's key
                    ' gains the reply's bytes as a second part. If any entry already holds both
                    ' the same first part and the same second part, this node is marked duplicate;
                    ' otherwise its key is updated.
                    If sIdent.wCommand = 1 Then
                        Dim wTypeIndex As Short = sIdent.wSourceType
                        Dim wNumberIndex As Short = sIdent.wSourceNo
                        Dim wSortIndex As Integer = wTypeIndex * 32 + wNumberIndex
                        For w As Short = 0 To wCanNodeCount - 1
                            If sCanNodes(w).lSortIndex = wSortIndex Then
                                sCanNodes(w).fSerialDate = (sMsg.cData(0) * 256 + sMsg.cData(1))
                                sCanNodes(w).fSerialNumber = (sMsg.cData(2) * 256 + sMsg.cData(3))
                                sNodeKey(0) = colNodeKeys.Item(w)(0)
                                sNodeKey(1) = String.Join("", sMsg.cData)
                                If colNodeKeys.Where(Function(x) Not String.IsNullOrEmpty(sNodeKey(0)) AndAlso
                                             Not String.IsNullOrEmpty(x.Value(1)) AndAlso
                                             x.Value(0) = sNodeKey(0) And
                                             x.Value(1) = sNodeKey(1)).Count > 0 Then
                                    duplicatedNodes.Add(w)
                                Else
                                    colNodeKeys(w) = sNodeKey
                                End If
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
            ' Guards against the timer going backwards, which would otherwise keep the loop from
            ' ever ending.
            If lStartTime > GetWinMsTimer() Then
                lStartTime = GetWinMsTimer()
            End If
        Loop Until GetWinMsTimer() - lStartTime >= 200
        ' Entries at duplicate indices are dropped and the count is reduced; the remaining entries
        ' keep their order.
        If duplicatedNodes.Count > 0 Then
            Dim remainingNodes = New Dictionary(Of Integer, canNodes_struct)
            For i = 0 To sCanNodes.Count - 1
                remainingNodes.Add(i, sCanNodes(i))
            Next
            For Each nodeIndex In duplicatedNodes
                remainingNodes.Remove(nodeIndex)
            Next
            sCanNodes = remainingNodes.Values.ToArray
            wCanNodeCount = wCanNodeCount - duplicatedNodes.Count


        End If

    End Sub

    ''' <summary>
    ''' Runs the node scan in the waiting window, then offers the found nodes in the connect dialog.
    ''' With none found, a message is shown and wGlobalReturnValue is set to 0.
    ''' </summary>
    Public Sub ScanCanNetwork()
        Cursor.Current = Cursors.WaitCursor
        ShowWaitingWindow(eWaitingRoutine.eGetCanNodes, sLanguage(713), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
        Cursor.Current = Cursors.Default
        If wCanNodeCount > 0 Then
            Dim Connect As New frmConnect
            ShowModalWindow(Connect)
        Else
            NORROLIXMsgBox(sLanguage(714), MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, sLanguage(713), -1)
            wGlobalReturnValue = 0
        End If
    End Sub
    ''' <summary>
    ''' Finds a node number for this PC that no other PC uses; only wDefComm 1 is handled. It sends
    ''' sCanTxDupMessage with data byte 1 and listens for 200 ms for any frame whose source is a PC
    ''' with this number, which CheckDuplicateIDRequest on another PC answers. Each time such a
    ''' frame arrives, the number is removed from a table of 1 to 31 and a random remaining one is
    ''' tried. When only one candidate remains and it is also taken, demo mode is set and the loop
    ''' ends.
    ''' </summary>
    Public Sub DuplicateIDCheck()
        Dim wReturnValue As Short
        Dim sDatum As CanApi2.TCANTimestamp
        Dim wDatum As Byte
        Dim sIdent As NorrolixCanIdentStruct
        Dim sMsg As CanApi2.TCANMsg
        Dim bOtherDeviceAvailable As Boolean
        Dim lStartTime As Integer
        Dim i As Short
        Dim wIndex As Short
        Dim wFreeNodes As Short
        Dim DemoVersionMsg As String
        Dim wNodeTable(31) As Short
        If wDefComm <> 1 Then
            Exit Sub
        End If
        wFreeNodes = 31
        For wIndex = 1 To wFreeNodes
            wNodeTable(wIndex) = wIndex
        Next wIndex

        i = wMyNodeNumber
        Do
            bOtherDeviceAvailable = True
            sCanTxDupMessage.cData(0) = 1
            CanApi2.Write(cCanClient, cCanNet, sCanTxDupMessage, sDatum)
            lStartTime = GetWinMsTimer()
            Do
                wReturnValue = CanApi2.Read(cCanClient, sMsg, wDatum, sDatum)
                If wReturnValue = 0 Then
                    sIdent = AnalyseIdentifier(sMsg.lIdentifier)
                    If sIdent.wSourceType = kPCID And sIdent.wSourceNo = wMyNodeNumber Then
                        bOtherDeviceAvailable = False
                    End If
                End If
            Loop Until (Math.Abs(GetWinMsTimer() - lStartTime) >= 200) Or Not bOtherDeviceAvailable
            If Not bOtherDeviceAvailable Then
                If wFreeNodes = 1 Then
                    DemoVersionMsg = sLanguage(741) & vbCrLf
                    DemoVersionMsg = DemoVersionMsg & "FenneVik " & sLanguage(712)
                    NORROLIXMsgBox(DemoVersionMsg, MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, "FenneVik", -1)
                    bDemoVersion = True
                    Exit Do
                End If
                ' The taken entry at index i is removed by shifting the rest down. If node 3 is
                ' taken first, entries 4 to 31 move to 3 to 30 and the next number is drawn from
                ' indices 1 to 30. EnableCanConnection then registers the range for the new
                ' number.
                wFreeNodes = wFreeNodes - 1
                For wIndex = i To wFreeNodes
                    wNodeTable(wIndex) = wNodeTable(wIndex + 1)
                Next wIndex
                Randomize()
                i = Int(wFreeNodes * Rnd() + 1)
                wMyNodeNumber = wNodeTable(i)
                EnableCanConnection()
            End If
        Loop Until bOtherDeviceAvailable
    End Sub

    ''' <summary>
    ''' Answers another PC's duplicate check: one queued frame is read, and if it comes from a PC
    ''' with this node number, a reply with data byte 0 is sent.
    ''' </summary>
    Public Sub CheckDuplicateIDRequest()
        Dim wReturnValue As Short
        Dim sDatum As CanApi2.TCANTimestamp
        Dim wDatum As Byte
        Dim sIdent As NorrolixCanIdentStruct
        Dim sMsg As CanApi2.TCANMsg

        wReturnValue = CanApi2.Read(cCanClient, sMsg, wDatum, sDatum)
        If wReturnValue = 0 Then
            sIdent = AnalyseIdentifier(sMsg.lIdentifier)
            If sIdent.wSourceType = kPCID And sIdent.wSourceNo = wMyNodeNumber Then
                DuplicateIDCheckResponse()
            End If
        End If
    End Sub
    Public Sub DuplicateIDCheckResponse()
        sCanTxDupMessage.cData(0) = 0
        Dim sDatum As CanApi2.TCANTimestamp
        CanApi2.Write(cCanClient, cCanNet, sCanTxDupMessage, sDatum)
    End Sub
    ''' <summary>
    ''' Releases the main client and clears bCannInit.
    ''' </summary>
    Public Sub CanDisconOnly()
        CanApi2.DisconnectFromNet(cCanClient, cCanNet)
        CanApi2.RemoveClient(cCanClient)
        bCannInit = False
    End Sub
    ''' <summary>
    ''' Releases the ECU-test client and forgets its adapter, so the next ECU-test InitCAN connects
    ''' again.
    ''' </summary>
    Public Sub EcuTestDiscon()
        CanApi2.DisconnectFromNet(cCanClientEcuTest, cCanNet)
        CanApi2.RemoveClient(cCanClientEcuTest)
        bEcuTestCan = False
        cCanHw_Old = 0
        sCanDevice_Old = ""
        cCanClientEcuTest = 255
    End Sub
    ''' <summary>
    ''' Ends a scan this client owns by setting NO_AUTO_RESET back to 0, which a listening client's
    ''' BaudrateScan waits for. It then releases both clients and returns the scan state to Init.
    ''' </summary>
    Public Sub CanDisconnect()
        If bCANBaudrateScan And eCanBaudScanStatus <> eCanBaudScanStatusEnum.eSlaveListening Then
            CanApi2.SetHwParam(cCanHw, CanApi2.HwParam.NO_AUTO_RESET, 0)
        End If

        If bCannInit Then
            CanDisconOnly()
        End If

        If bEcuTestCan Then
            EcuTestDiscon()
        End If

        eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateScanInit
        bCANBaudrateScan = False
        SetStatus(0)

    End Sub

    ''' <summary>
    ''' Checks the driver version once per reference version. The registry holds the last reference
    ''' version and a flag for showing the message. When the flag is set or the stored version
    ''' differs, the driver's version text is read; only text containing "USB" is checked, and in
    ''' that case the reference version is stored first. The second space-separated word is
    ''' compared, and for an older driver a message with a checkbox is shown. The flag is then
    ''' stored as True unless the box was ticked.
    ''' </summary>
    Public Sub CheckPEAK_CANDriverVersion()
        Dim sNewVersion As String
        Dim DriverString As Object
        Dim bCANDRVMsg As Boolean
        Dim msgPEAK As New MsgClass
        Dim myFontStyle As FontStyle

        myFontStyle = FontStyle.Regular
        sNewVersion = GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "PEAK", "")
        bCANDRVMsg = GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "CANDriverVersionMsg", True)
        If bCANDRVMsg Or "3.6.3.9864" <> sNewVersion Then
            Dim driverVersion As New System.Text.StringBuilder(255)
            CanApi2.VersionInfo(driverVersion)
            If InStr(driverVersion.ToString(), "USB", CompareMethod.Binary) Then
                SetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "PEAK", "3.6.3.9864")
                DriverString = Split(driverVersion.ToString, " ")
                If IsOlderVersion(DriverString(1), "3.6.3.9864") Then
                    With msgPEAK
                        myFontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                        .myFont = New Font(sDesktopFont.sName, sDesktopFont.wSize, myFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
                        .MessageEx(MsgText_OldDriverVersion(False, False, True), norrolixMsgboxStyle.Inf_OK, {sLanguage(168)}, norrolixMsgBtnStyle.mb_Exclamation, sLanguage(138), "", 0, True, sLanguage(1298), False, norrolixAutoCloseTimer.ac_0Sec)
                        bCANDRVMsg = .Checked = False
                    End With
                    Call SetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "CANDriverVersionMsg", bCANDRVMsg)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends one ECU-test command and waits up to 100 ms for a reply to kCMID with the same command
    ''' byte. The command replaces the low 8 bits of sMsgCMTx's identifier, and the client queue is
    ''' emptied first so older frames are not taken as the reply.
    ''' </summary>
    Function CAN_EcuTestSendandResponse(ByVal wCommand As Integer) As Boolean
        Dim lReturnValue As Long
        Dim sDatum As CanApi2.TCANTimestamp
        Dim wDatum As Byte
        Dim lStartTime As Integer
        Dim sIdent As NorrolixCanIdentStruct
        CAN_EcuTestSendandResponse = False
        sMsgCMTx.lIdentifier = sMsgCMTx.lIdentifier And &H7FFFFF00 Or wCommand
        CanApi2.ResetClient(cCanClientEcuTest)
        CanApi2.Write(cCanClientEcuTest, cCanNet, sMsgCMTx, sDatum)
        lStartTime = GetWinMsTimer()
        Do
            lReturnValue = CanApi2.Read(cCanClientEcuTest, sMsgCMRx, wDatum, sDatum)
            If lReturnValue = 0 Then
                sIdent = AnalyseIdentifier(sMsgCMRx.lIdentifier)
                If sIdent.wDestType = kCMID And sIdent.wCommand = wCommand Then
                    CAN_EcuTestSendandResponse = True
                End If
            End If
        Loop Until CAN_EcuTestSendandResponse Or (GetWinMsTimer() - lStartTime) >= 100
    End Function

End Module
