' Holds the shared state and routines for UDP communication with a device. UDPOpenPort binds one
' datagram socket to the configured local IP and port. UDPSendBytes sends on that socket to the
' remote IP and port, and FlushUDPBuffer drains what arrives on it. GetIPAddr fills a table of
' local IPv4 addresses that GetLocalIPAddr then searches, and CheckIPAccess tests whether two
' addresses share a subnet. ScanUDPNetwork fills the node table through other windows and then
' opens a connect window based on wUDPNodeCount.
Option Strict Off
Option Explicit On

Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Net.NetworkInformation

Module modUDP

#Region "Define"

  Public Const kMaxPortNumber As Integer = 65535
  Public Const kMinPortNumber As Short = 1000
  ''' <summary>
  ''' Used by UDPSendBytes as the destination port whenever lUDPRemotePort is not positive.
  ''' </summary>
  Public Const kUDPRemotePort As Short = 2828                   'Port der Steuerung
  Public Const kUDPBroadcastPort As Short = 2829
  Private Const MAX_IP As Short = 5

#End Region

#Region "Private"

#End Region

#Region "Type Definition"

  Public Structure UDPNodes_struct
    Dim sDeviceIP As String
    Dim lConnectState As Integer
    Dim lHardwareTyp As Integer
    Dim lCustomer As Integer
    Dim lVariant As Integer
    Dim lChangeIndex As Integer
    Dim sAdapterIP As String
    Dim lPortNo As Long
    Dim bNodeAvailable As Boolean
    Dim bConnectionPossible As Boolean
    Dim wAdapterIndex As Integer
    Dim fSerialDate As Double
    Dim fSerialNumber As Double
  End Structure

  Public Structure IP_InfoStruct
    Dim sIPAddress As String
    Dim sSubnetMask As String
    Dim sAdapterName As String
  End Structure

#End Region

#Region "Global Variablen"


  Public bFullAccess As Boolean
  Public bFenneVikFullAccess As Boolean

  Public sUDPRemoteIP As String
  Public lUDPDeviceType As Integer
  Public sUDPLocalIP As String

  ''' <summary>
  ''' GetIPAddr leaves index 0 empty and stores adapter entries from index 1 upward.
  ''' </summary>
  Public sIP_Info As IP_InfoStruct()                                ' Infos aller Netzwerkeinstellungen 
  Public sRemoteIp_Start As String
  Public wRemoteIp_Count As Short

  Public lUDPLocalPort As Integer
  Public bUseRemoteIp As Boolean = False
  Public lUDPLocalBroadcastPort As Integer
  Public lUDPRemotePort As Integer                                  'Port of Device - default =2828(decimal)
  Public lUDPBroadcastPort As Integer                               'Port to Broadcast to ()

  Public oSckUDPMain As Socket

  Public sUDPNodes() As UDPNodes_struct
  Public wUDPNodeCount As Integer

#End Region


#Region "UDP-Control"

#Region "IP Adressen"

  ''' <summary>
  ''' Mirrors the native hostent layout so RtlMoveMemory can copy it out of the pointer returned by
  ''' gethostbyname.
  ''' </summary>
  Private Structure HostDeType
    Dim hName As Integer
    Dim hAliases As Integer
    Dim hAddrType As Short
    Dim hLength As Short
    Dim hAddrList As Integer
  End Structure
  Private Declare Function gethostbyname Lib "wsock32.dll" (ByVal HostName As String) As Integer
  Private Declare Sub RtlMoveMemory Lib "kernel32" (ByRef hpvDest As Object, ByVal hpvSource As Integer, ByVal cbCopy As Integer)

  ''' <summary>
  ''' Walks the native address pointer list up to entry X and returns "" if a null pointer appears
  ''' first. It then copies hLength bytes from the last pointer read and joins them with dots.
  ''' </summary>
  Public Function HostByName(ByRef Name As String, Optional ByRef X As Short = 0) As String
    Dim dwIPAddr As Integer
    Dim tmp As String
    Dim hostent_addr As Integer
    Dim HostDe As HostDeType
    Dim tmpIPAddr() As Byte
    Dim i As Short

    tmp = ""

    hostent_addr = gethostbyname(Name)
    If hostent_addr = 0 Then
      HostByName = ""
    Else
      RtlMoveMemory(HostDe, hostent_addr, LenB(HostDe.ToString))

      For i = 0 To X
        RtlMoveMemory(dwIPAddr, HostDe.hAddrList + (4 * i), 4)
        If dwIPAddr = 0 Then
          HostByName = ""
          Exit Function
        End If
      Next i

      ReDim tmpIPAddr(HostDe.hLength)
      RtlMoveMemory(tmpIPAddr(1), dwIPAddr, HostDe.hLength)
      tmp = ""
      For i = 1 To HostDe.hLength
        tmp = tmp & tmpIPAddr(i) & "."
      Next i

      tmp = LeftString(tmp, Len(tmp) - 1)
      HostByName = tmp
    End If

  End Function



  Public Function ConvertAddressToString(ByRef longAddr As Integer) As String
    Dim myAddr As String = ""
    Dim tmpIPAddr(3) As Byte
    Array.Copy(BitConverter.GetBytes(longAddr), 0, tmpIPAddr, 0, 4)
    For i As Integer = 0 To 3
      myAddr = myAddr & tmpIPAddr(i) & "."
    Next
    myAddr = LeftString(myAddr, Len(myAddr) - 1)
    ConvertAddressToString = myAddr
  End Function


  Private Function NextChar(ByRef Text As String, ByRef sSeparator As String) As String
    Dim i As Short

    i = InStr(1, Text, sSeparator)
    If i = 0 Then
      NextChar = Text
      Text = ""
    Else
      NextChar = LeftString(Text, i - 1)
      Text = Mid(Text, i + Len(sSeparator))
    End If
  End Function

#End Region

#Region "Verbindungsroutinen"


  ''' <summary>
  ''' Any previous socket is closed before a new one is made. A parse or bind failure returns False
  ''' and leaves the closed socket in oSckUDPMain.
  ''' </summary>
  Public Function UDPOpenPort() As Boolean

    If oSckUDPMain IsNot Nothing Then
      oSckUDPMain.Close()
    End If
    oSckUDPMain = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)

    With oSckUDPMain
      Try
        Dim oEp As New IPEndPoint(IPAddress.Parse(sUDPLocalIP), lUDPLocalPort)
        UDPOpenPort = False
        .Bind(oEp)                                                          ' Verbindung aufbauen
        UDPOpenPort = True
        ' With port 0 the system chooses a free port, and writing it back lets later code know the
        ' real local port.
        lUDPLocalPort = CType(oSckUDPMain.LocalEndPoint(), IPEndPoint).Port           ' wenn Port 0 angegeben wird, dann port zur Information eintragen

      Catch ex As Exception
        .Close()
        Exit Function
      End Try
    End With

  End Function


  Public Sub UDPClosePort()
    oSckUDPMain.Close()
  End Sub


  ''' <summary>
  ''' Clears the progress byte count before sending unless the reset is inhibited, then adds LenB of
  ''' the string after a successful send. Any exception stops communication instead of being passed
  ''' to the caller.
  ''' </summary>
  Public Sub UDPSendBytes(ByVal sBytes As String)


    Try

      If bCommDebug Then
        CommDebugCommBytes(sBytes, 2)
      End If
      bTimeOut = False
      If sWaiting.bSendProgressBar = True Then
        If Not sWaiting.bProgressBarResetInhibit Then
          sWaiting.lProgressBytesCount = 0
        End If
      End If

      Dim [sByte]() As Byte = StringToBytes(sBytes, -1)

      oSckUDPMain.SendTo([sByte], New IPEndPoint(IPAddress.Parse(sUDPRemoteIP), If(lUDPRemotePort > 0, lUDPRemotePort, kUDPRemotePort)))
      'Write Bytes send to ProgressBar 
      If sWaiting.bSendProgressBar = True Then
        sWaiting.lProgressBytesCount = sWaiting.lProgressBytesCount + LenB(sBytes)
      End If

    Catch ex As Exception
      bTimeOut = False
      StopCommunication(True, True)
    End Try

  End Sub

  ''' <summary>
  ''' In remote mode the scan window runs the search; otherwise a waiting window runs the node
  ''' search routine. Both fill the node table read below.
  ''' </summary>
  Public Sub ScanUDPNetwork()
    Cursor.Current = Cursors.WaitCursor
    If bUDPComm_Remote = True Then
      Dim oFrmScanNet As New frmScanNet
      ShowModalWindow(oFrmScanNet)
    Else
      'Sucht alle Netzwerkteilnehmer
      ShowWaitingWindow(eWaitingRoutine.eGetUDPNodes, sLanguage(713), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
    End If
    Cursor.Current = Cursors.Default
    If wUDPNodeCount > 0 Then
      'Zeigt die Steuerungen an und prüft ob Zugriff vorhanden
      Dim oFrmConnectUDP As New frmConnectUDP
      Call ShowModalWindow(oFrmConnectUDP)
    Else
      ' No message is shown when the scan was cancelled. The global return value is then reset to
      ' 0 for the next modal call.
      If Not wGlobalReturnValue = eModalResults.Cancel Then
        Call NORROLIXMsgBox(sLanguage(714), 48, sLanguage(713), -1)
      End If
      wGlobalReturnValue = 0
    End If

  End Sub


  ''' <summary>
  ''' Adds only IPv4 unicast addresses of adapters that are up, and nothing when no network is
  ''' available. For example, one adapter with two IPv4 addresses gives an upper bound of 2.
  ''' </summary>
  Public Sub GetIPAddr()
    Dim adapters As NetworkInterface()
    Dim adapter As NetworkInterface
    Dim adapterProperties As IPInterfaceProperties
    Dim uniCast As UnicastIPAddressInformationCollection

    Dim nr As Integer

    nr = 0

    adapters = NetworkInterface.GetAllNetworkInterfaces()
    ReDim sIP_Info(0)

    For Each adapter In adapters
      If adapter.OperationalStatus = NetworkInformation.OperationalStatus.Up Then
        If NetworkInterface.GetIsNetworkAvailable() Then
          adapterProperties = adapter.GetIPProperties()
          uniCast = adapter.GetIPProperties().UnicastAddresses
          For Each uni As UnicastIPAddressInformation In uniCast

            If uni.Address.AddressFamily = Sockets.AddressFamily.InterNetwork Then
              nr = nr + 1
              ReDim Preserve sIP_Info(nr)
              sIP_Info(nr).sIPAddress = uni.Address.ToString
              sIP_Info(nr).sSubnetMask = uni.IPv4Mask.ToString
              sIP_Info(nr).sAdapterName = adapter.Name
            End If
          Next
        End If

      End If

    Next

  End Sub

  ''' <summary>
  ''' Prefers the configured sUDPLocalIP if it is still one of the current adapter addresses.
  ''' Otherwise it takes the first IPv4 address of the host entry, or returns "" if there is none.
  ''' </summary>
  Public Function GetLocalIPAddr() As String                           ' Liest die lokale ipadresse aus dem hostnamen aus
    Dim sHostname As String
    Dim lIpEntry As Net.IPHostEntry
    Dim lIpAddr As IPAddress
    Dim lIndex As Integer

    sHostname = Dns.GetHostName()
    lIpEntry = Dns.GetHostEntry(sHostname)
    GetLocalIPAddr = ""

    GetIPAddr()
    If sIP_Info.GetUpperBound(0) > 0 Then
      For lIndex = 1 To sIP_Info.GetUpperBound(0)

        If sIP_Info(lIndex).sIPAddress = sUDPLocalIP Then
          GetLocalIPAddr = sUDPLocalIP
          Exit For
        End If
      Next

    End If

    If GetLocalIPAddr = "" Then
      For Each lIpAddr In lIpEntry.AddressList
        If lIpAddr.AddressFamily = Sockets.AddressFamily.InterNetwork Then
          GetLocalIPAddr = lIpAddr.ToString()
          Exit For
        End If
      Next lIpAddr
    End If

  End Function


  ''' <summary>
  ''' Returns True in both branches.
  ''' </summary>
  Public Function CheckUDPConn() As Boolean
    If wDefComm = eCommunication.UDPBiDir Then
      CheckUDPConn = False
      CheckUDPConn = True
    Else
      CheckUDPConn = True
    End If
  End Function

  Public Function CheckIPAccess(ByVal sMyIPAddress As String, ByVal sDeviceIPAddress As String, ByVal sMask As String) As Boolean

    Dim vMyIP, vDeviceIP, vMask

    vMyIP = Split(sMyIPAddress, ".")
    vDeviceIP = Split(sDeviceIPAddress, ".")
    vMask = Split(sMask, ".")

    If UBound(vMyIP) = 3 And UBound(vDeviceIP) = 3 And UBound(vMask) = 3 Then
      CheckIPAccess = True
      For nr As Short = 0 To 3

        If ((CByte(vMyIP(nr)) And CByte(vMask(nr))) <> (CByte(vDeviceIP(nr)) And CByte(vMask(nr)))) Then
          CheckIPAccess = False
        End If
      Next
    Else
      CheckIPAccess = False

    End If

  End Function


  ''' <summary>
  ''' Each Receive reads one pending datagram into a buffer sized to the bytes then available. The
  ''' loop repeats until nothing is waiting, and the text buffer is cleared afterwards.
  ''' </summary>
  Public Sub FlushUDPBuffer()
    While oSckUDPMain.Available > 0
      Dim bBuf() As Byte
      ReDim bBuf(oSckUDPMain.Available - 1)

      oSckUDPMain.Receive(bBuf)
    End While
    sBufferTemp = ""
  End Sub

  ''' <summary>
  ''' Grants access only when the identifier is found in one of the two fixed lists.
  ''' </summary>
  Public Function CheckRemoteFenneVikAccess() As Boolean
    Dim LID As Integer

    LID = GetIdentifier()

    Dim acceptedIDs As Integer() = {206, 228, 307, 308, 325, 326}
    If acceptedIDs.Contains(LID) Then
      Return True
    End If

    acceptedIDs = {1057, 2965, 2966, 2967, 3682, 3166, 3167, 3168, 3169}
    If acceptedIDs.Contains(LID) Then
      Return True
    End If

    Return False
  End Function

#End Region

#End Region

End Module
