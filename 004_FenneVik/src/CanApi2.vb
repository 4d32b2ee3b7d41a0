Imports System.Runtime.InteropServices

''' <summary>
''' Every function is Shared and the class holds no state. Handles come back as Byte values through
''' ByRef arguments, and the caller keeps them. Integer results are driver error codes, with ERR_OK
''' (0) meaning success.
''' </summary>
Public Class CanApi2 'class to make source more re-usable
    ''' <summary>
    ''' Standard frames carry 11-bit identifiers, 0..&amp;H7FF (2047). Extended frames carry 29
    ''' bits, up to &amp;H1FFFFFFF (536870911), which still fits a positive Int32 such as
    ''' TCANMsg.lIdentifier.
    ''' </summary>
    Public Const MAX_STANDARD_ID As Integer = &H7FF ' max standard identifier (0..7FF)
    Public Const MAX_EXTENDED_ID As Integer = &H1FFFFFFF ' max extended identifier 
    ' In the products catalog are Baudrate values printed which are multiplied by 1000.
    ' E.g. BAUD 100K means 100000 bit/sec.
    '
    ' Modul Baudrates        
    Public Const BAUD_1M As Integer = &H14 ' 1 Mbit/sec
    ''' <summary>
    ''' These are bus timing register words, not bit rates. They go to RegisterNet as wBTR0BTR1
    ''' (UShort) exactly as written, so &amp;H803A is not 500 scaled by anything.
    ''' </summary>
    Public Const BAUD_500K As Integer = &H803A ' 500 kbit/sec
    Public Const BAUD_250K As Integer = &H813A ' 250 kbit/sec
    Public Const BAUD_125K As Integer = &H833A ' 125 kbit/sec
    Public Const BAUD_100K As Integer = &H432F ' 100 kbit/sec
    Public Const BAUD_50K As Integer = &H472F ' 50 kbit/sec
    Public Const BAUD_20K As Integer = &H532F ' 20 kbit/sec
    Public Const BAUD_10K As Integer = &H672F ' 10 kbit/sec
    Public Const BAUD_5K As Integer = &H7F7F ' 5 kbit/sec
    '
    ' Common Error codes
    Public Const ERR_OK As Integer = &H0 ' no error
    ''' <summary>
    ''' Codes up to &amp;H100 and from &amp;H2000 upward are single bits, so one result can carry
    ''' several of them. Test each one with And, e.g. &amp;H12 And ERR_BUSOFF = &amp;H10.
    ''' </summary>
    Public Const ERR_XMTFULL As Integer = &H1 ' transmitt buffer full
    Public Const ERR_OVERRUN As Integer = &H2 ' CAN Controller was read to late
    Public Const ERR_BUSLIGHT As Integer = &H4 ' bus error: error counter limit reached
    Public Const ERR_BUSHEAVY As Integer = &H8 ' bus error: error counter limit reached
    Public Const ERR_BUSOFF As Integer = &H10 ' bus error: 'bus off' state entered
    Public Const ERR_QRCVEMPTY As Integer = &H20 ' receive queue is empty 
    Public Const ERR_QOVERRUN As Integer = &H40 ' receive queue overrun 
    Public Const ERR_QXMTFULL As Integer = &H80 ' transmit queue full
    Public Const ERR_REGTEST As Integer = &H100 ' Register test error
    Public Const ERR_NOVXD As Integer = &H200 ' Driver-Open error
    ''' <summary>
    ''' Same value as ERR_NOVXD; both names stand for one code.
    ''' </summary>
    Public Const ERR_NODRIVER As Integer = &H200 ' Driver-Open error
    ''' <summary>
    ''' Handle errors form a 3-bit field, not flags, so compare (code And ERRMASK_ILLHANDLE) with a
    ''' single value. A bare And test misleads: ERR_ILLCLIENT And ERR_ILLHW = &amp;H1400.
    ''' </summary>
    Public Const ERRMASK_ILLHANDLE As Integer = &H1C00 ' Mask for all handle errors
    ''' <summary>
    ''' These two also lie inside the handle field; &amp;H400 and &amp;H800 are field values, not
    ''' independent bits.
    ''' </summary>
    Public Const ERR_HWINUSE As Integer = &H400
    Public Const ERR_NETINUSE As Integer = &H800
    Public Const ERR_ILLHW As Integer = &H1400 ' all hardware errors
    Public Const ERR_ILLNET As Integer = &H1800 ' all network errors
    Public Const ERR_ILLCLIENT As Integer = &H1C00 ' all client errors
    Public Const ERR_RESOURCE As Integer = &H2000 ' resource error
    Public Const ERR_ILLPARAMTYPE As Integer = &H4000 ' Invalid parameter
    Public Const ERR_ILLPARAMVAL As Integer = &H8000 ' invalid parameter value
    Public Const ERR_UNKNOWN As Integer = &H10000 ' unknown error 
    Public Const ERR_ANYBUSERR As Integer = &H1C 'general bus error mask
    '
    Public Const DRIVERTYPE_UNKNOWN As Integer = 0 ' unknown
    Public Const DRIVERTYPE_9X As Integer = 1 ' prevoius windows 95 and 98 (95-driver)
    Public Const DRIVERTYPE_NT As Integer = 2 ' windows NT ans 2000 (NtDriver)
    Public Const DRIVERTYPE_WDM As Integer = 3 ' new windows 2000 and XP driver (wdm-Driver)
    Public Const DRIVERTYPE_WDF As Integer = 4 ' newest based on Microsoft WUDFM/WDF framework (wdf-driver)
    '
    ' ' registry-objects for paramerter functions
    Public Const OBJECT_DRIVER As Integer = 0 ' driver object
    Public Const OBJECT_HARDWARE As Integer = 1 ' Hardware object
    Public Const OBJECT_NET As Integer = 2 ' Network object
    Public Const OBJECT_CLIENT As Integer = 3 ' Client object
    ' ' Parameter numbers
    Public Const PARAM_BUSERROR As Integer = 1 ' PCI and ISA-Modul (Set used by 9X only)
    Public Const PARAM_HWDRIVERNR As Integer = 2 ' Client
    Public Const PARAM_NAME As Integer = 3 ' Hardware, Net and Client
    Public Const PARAM_HWPORT As Integer = 4 ' PCI
    Public Const PARAM_HWINT As Integer = 5 ' PCI
    Public Const PARAM_HWNET As Integer = 6 ' All
    Public Const PARAM_BAUDRATE As Integer = 7 ' Net(Set)
    Public Const PARAM_ACCCODE_EXTENDED As Integer = 8 ' Client
    Public Const PARAM_ACCMASK_EXTENDED As Integer = 9 ' Client
    Public Const PARAM_ACTIVE As Integer = 10 ' Net
    Public Const PARAM_XMTQUEUEFILL As Integer = 11 ' Net
    Public Const PARAM_RCVQUEUEFILL As Integer = 12 ' Client
    Public Const PARAM_RCVMSGCNT As Integer = 13 ' Client(Set) Net
    Public Const PARAM_RCVBITCNT As Integer = 14 ' All: Read only, Client and Net: Client Set resets
    Public Const PARAM_XMTMSGCNT As Integer = 15 ' Client(Set) Net
    Public Const PARAM_XMTBITCNT As Integer = 16 ' All: Read only, Client and Net: Client Set resets
    Public Const PARAM_MSGCNT As Integer = 17 ' Client
    Public Const PARAM_BITCNT As Integer = 18 ' Client
    Public Const PARAM_NETHW As Integer = 19 ' Client
    Public Const PARAM_NETCLIENTS As Integer = 20 ' Client
    Public Const PARAM_HWND As Integer = 21 ' Client
    Public Const PARAM_CLNETS As Integer = 22 ' All
    Public Const PARAM_XMTBUFFSIZE As Integer = 23 ' Hardware
    ''' <summary>
    ''' Alias of PARAM_XMTBUFFSIZE (23). The RCV pair (24) and the DELAYXMT pair (75) are aliases in
    ''' the same way.
    ''' </summary>
    Public Const PARAM_XMTQUEUESIZE As Integer = 23 ' Hardware
    Public Const PARAM_RCVBUFFSIZE As Integer = 24 ' Client
    Public Const PARAM_RCVQUEUESIZE As Integer = 24 ' Client
    Public Const PARAM_ONRCV_EVENT_HANDLE As Integer = 26 ' Client
    Public Const PARAM_ONRCV_EVENT_PULSE As Integer = 27 ' Client
    Public Const PARAM_SELF_RECEIVE As Integer = 28 ' Client
    Public Const PARAM_DELAYED_MESSAGE_DISTRIBUTION As Integer = 29 ' Client
    Public Const PARAM_HW_OEM_ID As Integer = 30 ' Client
    Public Const PARAM_LOCATION_INFO As Integer = 31 ' System (Information string passed to the hardware)
    Public Const PARAM_HWBUS As Integer = 32 ' System (Actual BusId)
    Public Const PARAM_HWDEVICE As Integer = 33 ' System (Actual SlotId)
    Public Const PARAM_HWFUNCTION As Integer = 34 ' System (Actual Function)
    Public Const PARAM_HWCONTROLLER As Integer = 35 ' System (Actual Controller Number)
    Public Const PARAM_UNLOCKCODE As Integer = 36 ' Unlock-Code
    Public Const PARAM_DRIVERTYPE As Integer = 37 ' Driver ( WindowsDriver / WDMDriver )
    Public Const PARAM_BUSLOAD As Integer = 38 ' Client (Bus load)
    Public Const PARAM_ANALOG0 As Integer = 39 ' Hardware (Analog at A/D-Pin 0)
    Public Const PARAM_ANALOG1 As Integer = 40 ' Hardware (Analog at A/D-Pin 1)
    Public Const PARAM_ANALOG2 As Integer = 41 ' Hardware (Analog at A/D-Pin 2)
    Public Const PARAM_ANALOG3 As Integer = 42 ' Hardware (Analog at A/D-Pin 3)
    Public Const PARAM_ANALOG4 As Integer = 43 ' Hardware (Analog at A/D-Pin 4)
    Public Const PARAM_ANALOG5 As Integer = 44 ' Hardware (Analog at A/D-Pin 5)
    Public Const PARAM_ANALOG6 As Integer = 45 ' Hardware (Analog at A/D-Pin 6)
    Public Const PARAM_ANALOG7 As Integer = 46 ' Hardware (Analog at A/D-Pin 7)
    Public Const PARAM_CHIP_QUARTZ As Integer = 47 ' Hardware (Current Chipframequency in kHz)
    Public Const PARAM_CHIP_TIMING As Integer = 48 ' Hardware (Current Bit Timing Register value)
    Public Const PARAM_LISTEN_ONLY As Integer = 49 ' Listen only Flag (Lasts until first set)
    Public Const PARAM_HW_DEVICENR As Integer = 50 ' (unique Hardware-Id )
    Public Const PARAM_HW_SERNR As Integer = 51 ' (unique Hardware-Serienummer, if supported. NULL otherwise )
    Public Const PARAM_ISRTIMEOUT As Integer = 52 ' (INT-Service timeout counter ( bit0 = ON -> jump to Nextmode); )
    Public Const PARAM_RCVERRFRAMES As Integer = 53 ' (Correct received error frames )
    Public Const PARAM_ACCCODE_STD As Integer = 54 ' (Standard Acceptance Code )
    Public Const PARAM_ACCMASK_STD As Integer = 55 ' (Standard Acceptance Mask )
    Public Const PARAM_EXACT_11BIT_FILTER As Integer = 56 ' (Sets extended filter to take care of std. frames (only guaranteed with Kvaser modules) )
    Public Const PARAM_USER_LOCATION_INFO As Integer = 57 ' (User location string for locating the correct dynamic hardware)
    Public Const PARAM_SELECT_LED As Integer = 58 ' (Identifies a dynamic hardware (Flashing LED))
    Public Const PARAM_FIRMWARE_MAJOR As Integer = 59 ' (USB: Firmware version)
    Public Const PARAM_FIRMWARE_MINOR As Integer = 60 ' (USB: Firmware version)
    Public Const PARAM_FCPU As Integer = 61 ' (System clock frequency [Hz] of the hardware datapath)
    Public Const PARAM_USBACTIVATEDELAY As Integer = 64 ' (Delay after CAN_SetNetParam(PARAM_ACTIVE, ON) to allow USB2 to settle after the bus comes online)
    Public Const PARAM_TIMERFIX As Integer = 65 ' (Enable/Disable a workaround for a Windows timer issue)
    Public Const PARAM_NET_MASTER As Integer = 66 ' (Parameter value is a client handle; returns a master client handle)
    Public Const PARAM_SDO_MODE As Integer = 67 ' (Enables or disables SDO mode. SDO mode means that the Kvaser device will simulate
    Public Const PARAM_SDO_QUEUEFILL As Integer = 72 ' (Hardware TX buffer queue fill level)
    Public Const PARAM_SDO_STATUS As Integer = 73 ' (If SDO mode is enabled and the Kvaser device has the SDO master role,  End of SDO download (success) …)
    Public Const PARAM_DELAYXMTQUEUEFILL As Integer = 74 ' (Delayed transmit queue fill level.)
    Public Const PARAM_DELAYXMTBUFFSIZE As Integer = 75 ' (Client message counter limit)
    Public Const PARAM_DELAYXMTQUEUESIZE As Integer = 75 ' (Client message counter limit)
    Public Const PARAM_SDO_SUPPORT As Integer = 76 ' (Setting this parameter to ON will enable SDO services.)
    Public Const PARAM_SDO_NET_MASTER As Integer = 77 ' (Parameter value is a client handle; returns a master client handle)
    Public Const PARAM_SDO_RECEIVE As Integer = 78 ' (Enables or disables whether the SDO stream should be written to the client receive queue.)
    Public Const PARAM_BUSPOWER As Integer = 79 ' (Turn on/of the possibility to power the Kvaser CAN module from the bus)
    Public Const PARAM_1394ACTIVATEDELAY As Integer = 80 ' (Delay after CAN_SetNetParam(PARAM_ACTIVE, ON) to allow 1394 to settle after the bus comes online)
    Public Const PARAM_SURPRISEREMOVALOK As Integer = 81 ' (Turn off/on the DCP for IEEE1394)
    Public Const PARAM_MARK_SELFRECEIVED_MSG_WITH_MSGTYPE As Integer = 82 ' (When this mode is enabled, the cMsgType for SELFRECEIVED messages will have the MSGTYPE_SELFRECEIVE bit set if it originated from the local machine)
    Public Const PARAM_ERROR_WARNING_LIMIT As Integer = 83
    Public Const PARAM_ACCFILTER_COUNT As Integer = 84
    Public Const PARAM_ACCCODE1_STD As Integer = 85
    Public Const PARAM_ACCMASK1_STD As Integer = 86
    Public Const PARAM_ACCCODE1_EXTENDED As Integer = 87
    Public Const PARAM_ACCMASK1_EXTENDED As Integer = 88
    Public Const PARAM_BUSON As Integer = 90
    Public Const PARAM_REGISTRYHARDWARELOADING As Integer = 92
    Public Const PARAM_QUEUEERROR As Integer = 94
    Public Const PARAM_SYSTEMTIME_ADJUST As Integer = 95
    Public Const PARAM_AUTOBUSON As Integer = 96
    Public Const PARAM_VERSIONSTR As Integer = 97
    Public Const PARAM_FIRMWARE_REVISION As Integer = 100
    Public Const PARAM_BOOTLOADER_MAJOR As Integer = 101
    Public Const PARAM_BOOTLOADER_MINOR As Integer = 102
    Public Const PARAM_BOOTLOADER_REVISION As Integer = 103
    '
    Public Const PARAM_BUSLOAD_SAMPLETIME As Integer = 106
    'Typ  R(all)
    'Siehe +mic+kompatbilitätseinstellungen. Darüber kann man den Umschalter auf ein 1 ms/0,1 ms Raster einstellen
    '
    Public Const PARAM_CPLD_REVISION As Integer = 108
    Public Const PARAM_HARDWARE_REVISION As Integer = 109
    Public Const PARAM_BUSERRORGENERATION As Integer = 110 ' (Used to generate artifical bus errors)
    Public Const CAN_PARAM_DELAYXMTQUEUE_ERR_QXMTFULL_COUNT As Integer = 113 ' (Not supported, will always return 0)
    Public Const CAN_PARAM_PERFORMANCEFREQUENCY As Integer = 116 ' (Not supported)
    Public Const CAN_PARAM_RCVRTRFRAMES As Integer = 119 ' (Not supported)
    Public Const CAN_PARAM_RCVSTATUSFRAMES As Integer = 120 ' (Not supported)
    Public Const CAN_PARAM_VERSION_MAJOR As Integer = 122
    Public Const CAN_PARAM_VERSION_MINOR As Integer = 123
    Public Const CAN_PARAM_VERSION_REVISION As Integer = 124
    Public Const CAN_PARAM_VERSION_BUILD As Integer = 125
    Public Const CAN_PARAM_VERSION_DEBUG As Integer = 126
    '
    ' Maximum Client counts
    Public Const MAX_HCANHW As Integer = 16 ' 10 Hardwaremodules
    Public Const MAX_HCANNET As Integer = 32 ' 10 Netzwerks
    Public Const MAX_HCANCLIENT As Integer = 64 ' 10 Clients
    '
    Public Const MAX_NETNAMELEN As Integer = 20
    Public Const MAX_CLIENTNAMELEN As Integer = 20
    Public Const MAX_DRIVERNAMELEN As Integer = 32
    Public Const DIAGBUFFLEN As Integer = 2048
    '
    ' Message types in cMsgType
    Public Const MSGTYPE_STANDARD As Integer = &H0 ' Standardmessage
    ''' <summary>
    ''' cMsgType is a bit set. MSGTYPE_STANDARD is 0, so a standard frame is recognised by (cMsgType
    ''' And MSGTYPE_EXTENDED) = 0, never by an And with MSGTYPE_STANDARD.
    ''' </summary>
    Public Const MSGTYPE_RTR As Integer = &H1 ' transmitt as RTR-Message
    Public Const MSGTYPE_EXTENDED As Integer = &H2 ' 29 Bit Identifier
    Public Const MSGTYPE_SELFRECEIVE As Integer = &H4 ' Message was self received from the same CanClient
    Public Const MSGTYPE_SINGLESHOT As Integer = &H8 ' Abort in case of lost arbitrage (supported by Kvaser 1B Driver only)
    Public Const MSGTYPE_PARAMETER As Integer = &H20 ' parameter frame
    Public Const MSGTYPE_ERRFRAME As Integer = &H40 ' Error frame (only with non-deected errors)
    Public Const MSGTYPE_STATUS As Integer = &H80 ' Bus event message
    ''' <summary>
    ''' &amp;HF0 covers the &amp;H80, &amp;H40, &amp;H20 and &amp;H10 bits, so this type also passes
    ''' And tests for STATUS, ERRFRAME and PARAMETER. Compare the whole value before those tests.
    ''' </summary>
    Public Const MSGTYPE_NONMSG As Integer = &HF0 ' Error in CAN module (for special purpose only)

    ''' <summary>
    ''' Pack:=1 keeps the native byte layout: 4 + 1 + 1 + 8 = 14 bytes with no padding. cData must
    ''' hold exactly 8 bytes when marshalled (New Byte(7) {}); any other length makes the marshaller
    ''' throw ArgumentException.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure TCANMsg ' Structure for all Reading and Writing functions
        ' attention: For VB special consideration Structure is byval per definiton
        Public lIdentifier As Int32 ' Can identifier bzw. RTR flag
        Public cMsgType As Byte ' Frame type
        ''' <summary>
        ''' Only the first cDataLength bytes of cData count, within 0..8.
        ''' </summary>
        Public cDataLength As Byte ' Data length (0..8)
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=8)>
        Public cData() As Byte
    End Structure

    ''' <summary>
    ''' Packed to 8 bytes: Int32 + Int16 + Int16.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure TCANTimestamp ' soll alle Kvasermodule unterstützen, welches der Hauptentwicklungssschwerpunkt von CANApi/CANApi2 war.
        Public millis As Int32
        Public millis_overflow As Int16
        Public micros As Int16 ' fine resolution when available
    End Structure

    ''' <summary>
    ''' Packed to 14 + 1 + 8 = 23 bytes, with rcvtime starting right after the one-byte hNet.
    ''' Read_Multi fills arrays of this type, so any layout change shifts every element after the
    ''' first.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure TCANRcvMsg ' Structure for multiple reading action
        Public msgbuff As TCANMsg ' Receive message
        Public hNet As Byte ' Net offering this message
        Public rcvtime As TCANTimestamp ' Timestamp of this message for this session only
    End Structure

    ''' <summary>
    ''' Packed to 12 bytes: Short, Short, Int32, Short, Short.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)>
    Public Structure TCAN_PARAM_BUSERRORGENERATION
        Public mode As Short '(Used to turn on/off bus error generation)
        Public bit_pos As Short '(Bit position 0 - 21 of the next, and only the next, passing sampled CAN message)
        Public id As Int32 '(The next bit error will only apply to CAN messages with the specified CAN id, INFINITE means apply to all)
        Public ok_counter As Short '(Number of successful message transmissions before an error is generated)
        Public error_counter As Short '(Number of error messages to generate)
    End Structure

    '
    ' CAN-API-functions

    <DllImport("canapi2.dll", EntryPoint:="CAN_GetDeviceName")>
    Public Shared Function GetDeviceName(ByVal szBuff As Text.StringBuilder) As Integer
    End Function

    <DllImport("canapi2.dll", EntryPoint:="CAN_SetDeviceName")>
    Public Shared Function SetDeviceName(ByVal DeviceName As String) As Integer

    End Function

    <DllImport("canapi2.dll", EntryPoint:="CAN_RegisterHardware")>
    Public Shared Function RegisterHardware(ByVal hHw As Byte, ByVal DriverNo As Short, ByVal BusID As Short, ByVal PortBase As Int32, ByVal IntNo As Short) As Integer

    End Function

    <DllImport("canapi2.dll", EntryPoint:="CAN_RegisterHardwarePCI")>
    Public Shared Function RegisterHardwarePCI(ByVal hHw As Byte, ByVal DriverNo As Short, ByVal PCIslotBus As Int32, ByVal PCIslotDevice As Int32, ByVal PCIslotFunction As Int32, ByVal ControllerNo As Int32) As Integer

    End Function

    ''' <summary>
    ''' hHw names hardware set up by RegisterHardware or RegisterHardwarePCI, and wBTR0BTR1 takes
    ''' one of the BAUD_ constants. lpszName is the name ConnectToNet looks up later.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_RegisterNet")>
    Public Shared Function RegisterNet(ByVal hNet As Byte, ByVal lpszName As String, ByVal hHw As Byte, ByVal wBTR0BTR1 As UShort) As Integer

    End Function

    <DllImport("canapi2.dll", EntryPoint:="CAN_RemoveNet")>
    Public Shared Function RemoveNet(ByVal hNet As Byte) As Integer

    End Function

    <DllImport("canapi2.dll", EntryPoint:="CAN_RemoveHardware")>
    Public Shared Function RemoveHardware(ByVal hHw As Byte) As Integer

    End Function

    <DllImport("canapi2.dll", EntryPoint:="CAN_CloseAll")>
    Public Shared Function CloseAll() As Integer

    End Function

    <DllImport("canapi2.dll", EntryPoint:="CAN_Status")>
    Public Shared Function Status(ByVal hHw As Byte) As Integer

    End Function

    <DllImport("canapi2.dll", EntryPoint:="CAN_ResetHardware")>
    Public Shared Function ResetHardware(ByVal hHw As Byte) As Integer


    End Function

    <DllImport("canapi2.dll", EntryPoint:="CAN_ResetClient")>
    Public Shared Function ResetClient(ByVal hClient As Byte) As Int32

    End Function

    ''' <summary>
    ''' Both structures go by reference, so the native side receives pointers to them.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_Write")>
    Public Shared Function Write(ByVal hClient As Byte, ByVal hNet As Byte, ByRef msgbuff As TCANMsg, ByRef SendTime As TCANTimestamp) As Integer


    End Function

    ''' <summary>
    ''' Results come back only through the ByRef arguments: the frame, the handle of the net it
    ''' arrived on, and its timestamp.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_Read")>
    Public Shared Function Read(ByVal hClient As Byte, ByRef msgbuff As TCANMsg, ByRef hRcvNet As Byte, ByRef pRcvTime As TCANTimestamp) As Integer

    End Function

    ''' <summary>
    ''' The array is passed ByVal with In and Out because TCANRcvMsg contains an array, so without
    ''' Out the filled elements would not be copied back. nMaxMsgCount must not exceed the array
    ''' length, and pMsgCount returns how many elements were filled.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_Read_Multi")>
    Public Shared Function [Read_Multi](ByVal hClient As Byte, <[In]> <Out> ByVal pMultiMsgBuff() As TCANRcvMsg, ByVal nMaxMsgCount As Integer, ByRef pMsgCount As Integer) As Integer

    End Function

    ''' <summary>
    ''' hClient is output only. The handle it receives is what Write, Read, ConnectToNet and the
    ''' filter calls take afterwards.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_RegisterClient")>
    Public Shared Function RegisterClient(ByVal Name As String, ByVal hWnd As Int32, ByRef hClient As Byte) As Integer

    End Function

    ''' <summary>
    ''' Finds a net by the name given to RegisterNet and returns its handle in hNet.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_ConnectToNet")>
    Public Shared Function ConnectToNet(ByVal hClient As Byte, ByVal lpszNetName As String, ByRef hNet As Byte) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_RegisterMsg")>
    Public Shared Function RegisterMsg(ByVal hClient As Byte, ByVal hNet As Byte, ByRef Msg1 As TCANMsg, ByRef Msg2 As TCANMsg) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_RemoveAllMsgs")>
    Public Shared Function RemoveAllMsgs(ByVal hClient As Byte, ByVal hNet As Byte) As Int32

    End Function
    ''' <summary>
    ''' AccCode and AccMask are Integer, wide enough for 29-bit identifiers. Extended chooses which
    ''' identifier width the pair applies to.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_SetClientFilter")>
    Public Shared Function SetClientFilter(ByVal hClient As Byte, ByVal hNet As Byte, ByVal Extended As Integer, ByVal AccCode As Integer, ByVal AccMask As Integer) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_SetClientFilterEx")>
    Public Shared Function SetClientFilterEx(ByVal hClient As Byte, ByVal hNet As Byte, ByVal FilterIndex As Integer, ByVal FilterMode As Integer, ByVal nExtended As Int32, ByVal dwAccCode As Int32, ByVal dwAccMask As Int32) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_DisconnectFromNet")>
    Public Shared Function DisconnectFromNet(ByVal hClient As Byte, ByVal hNet As Byte) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_RemoveClient")>
    Public Shared Function RemoveClient(ByVal hClient As Byte) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetDriverName")>
    Public Shared Function GetDriverName(ByVal i As Short, ByVal lpszNameBuff As System.Text.StringBuilder) As Integer

    End Function
    '
    <DllImport("canapi2.dll", EntryPoint:="CAN_Msg2Text")>
    Public Shared Function Msg2Text(ByRef pMsgBuff As TCANMsg, ByVal lpszTextBuff As Text.StringBuilder) As Integer

    End Function

    ''' <summary>
    ''' The native side writes StringBuilder arguments into a buffer of the builder's Capacity, so
    ''' set that capacity before the call (e.g. New StringBuilder(DIAGBUFFLEN)).
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetDiagnostic")>
    Public Shared Function GetDiagnostic(ByVal lpszTextBuff As Text.StringBuilder) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetSystemTime")>
    Public Shared Function GetSystemTime(ByRef pTimeBuff As TCANTimestamp) As Integer

    End Function
    '
    '
    '' ============================================================================
    '' Operating system helper
    '' ============================================================================
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetErrText")>
    Public Shared Function GetErrText(ByVal dwError As Integer, ByVal lpszTextBuff As Text.StringBuilder) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_SetHwParam")>
    Public Shared Function SetHwParam(ByVal hHw As Byte, ByVal wParam As Short, ByVal Value As Integer) As Integer

    End Function
    ' Hardware parameters
    ' Start
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetHwParam")>
    Public Shared Function GetHwParam(ByVal hHw As Byte, ByVal wParam As Short, ByVal pBuff As System.Text.StringBuilder, ByVal wBuffLen As Short) As Integer

    End Function
    ''' <summary>
    ''' Several managed overloads map to one native entry point: StringBuilder for text parameters,
    ''' ByRef Int32 for numeric ones. wBuffLen describes pBuff, so for one Int32 it is 4.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetHwParam")>
    Public Shared Function GetHwParam(ByVal hHw As Byte, ByVal wParam As Short, ByRef pBuff As Int32, ByVal wBuffLen As Short) As Integer

    End Function
    'Nachfolgender Aufruf wird für PARAM_CHIP_TIMING für die Kvaser-Varianten in Umgebungen mit der c`t API verwendet.
    'PARAM_CHIP_QUARTZ wird fallweise gebraucht um c`t`s bittiming_to_sja() zu benutzen um von den GetHWPAram-Value auf 
    'SJA1000 BTR Values zu konvertieren.
    ' Netzwerk Parameter
    ' Start
    <DllImport("canapi2.dll", EntryPoint:="CAN_SetNetParam")>
    Public Shared Function SetNetParam(ByVal hNet As Byte, ByVal wParam As Short, ByVal Value As Integer) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetNetParam")>
    Public Shared Function GetNetParam(ByVal hNet As Byte, ByVal wParam As Short, ByVal pBuff As System.Text.StringBuilder, ByVal wBuffLen As Short) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetNetParam")>
    Public Shared Function GetNetParam(ByVal hNet As Byte, ByVal wParam As Short, ByRef pBuff As Int32, ByVal wBuffLen As Short) As Integer

    End Function
    ''' <summary>
    ''' With a Byte array, pass a wBuffLen no larger than pBuff.Length; SizeParamIndex:=3 ties the
    ''' array size to that argument.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetNetParam")>
    Public Shared Function GetNetParam(ByVal hNet As Byte, ByVal wParam As Short, <MarshalAs(UnmanagedType.LPArray, SizeParamIndex:=3)> ByVal pBuff() As Byte, ByVal wBuffLen As Short) As Integer

    End Function
    ' Netzwerk Parameter
    ' Ende
    ' Client Parameter
    ' Start
    <DllImport("canapi2.dll", EntryPoint:="CAN_SetClientParam")>
    Public Shared Function SetClientParam(ByVal hClient As Byte, ByVal wParam As Short, ByVal Value As Integer) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetClientParam")>
    Public Shared Function GetClientParam(ByVal hClient As Byte, ByVal wParam As Short, ByVal pBuff As System.Text.StringBuilder, ByVal wBuffLen As Short) As Integer

    End Function
    ''' <summary>
    ''' Same overload forms as GetNetParam, taking client handles.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetClientParam")>
    Public Shared Function GetClientParam(ByVal hClient As Byte, ByVal wParam As Short, ByRef pBuff As Int32, ByVal wBuffLen As Short) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetClientParam")>
    Public Shared Function GetClientParam(ByVal hClient As Byte, ByVal wParam As Short, <MarshalAs(UnmanagedType.LPArray, SizeParamIndex:=3)> ByVal pBuff() As Byte, ByVal wBuffLen As Short) As Integer

    End Function
    <DllImport("canapi2.dll", EntryPoint:="CAN_VersionInfo")>
    Public Shared Function VersionInfo(ByVal lpszTextBuff As Text.StringBuilder) As Integer

    End Function
    ' Kvaser
    ' Start
    <DllImport("canapi2.dll", EntryPoint:="CAN_SetDriverParam")>
    Public Shared Function SetDriverParam(ByVal wParam As Short, ByVal dwValue As Integer) As Integer

    End Function
    ''' <summary>
    ''' Driver-wide parameters take no handle. wBuffLen describes pBuff as in the other Get*Param
    ''' calls.
    ''' </summary>
    <DllImport("canapi2.dll", EntryPoint:="CAN_GetDriverParam")>
    Public Shared Function GetDriverParam(ByVal wParam As Short, ByRef pBuff As Int32, ByVal wBuffLen As Short) As Integer

    End Function
    ' Kvaser
    ' End
End Class
