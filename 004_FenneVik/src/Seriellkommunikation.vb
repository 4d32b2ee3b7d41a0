' Finds the serial ports that can reach the device, probes them for a connected system, negotiates
' a baud rate with the device, and checks USB-serial driver versions. The routines share state in
' Kommunikation: wPortNumber, the rate index wSerialBaudRate into Definitionen.lBaudField,
' fGlobalTimeout and bTimeOut. CheckForPorts fills sCommPort from index 1. CommScanSerialPort then
' walks that array, so it needs CheckForPorts to have run first. COMCheckPort test-opens ports
' through gfrmMain.TestPort.
Imports System.Management
Module Seriellkommunikation

    ''' <summary>
    ''' Asks the device to switch to the rate at index wSerialBaudRate of lBaudField and steps the
    ''' index down while the device refuses. It returns True on the normal path. After a timeout
    ''' without a reply it returns the result of StartCommunication, and on any runtime error it
    ''' goes to AusgangFehler and returns False.
    ''' </summary>
    Function ChangeBaudrate() As Boolean
        Dim sMsg As String = ""
        Dim lTimeOut As Double
        Dim lReturn As Integer
        Dim lBaud As Integer
        Dim lReadBaud As Integer
        Dim bStop As Boolean
        On Error GoTo AusgangFehler
        ChangeBaudrate = True

        lBaud = Definitionen.lBaudField(Kommunikation.wSerialBaudRate)
        ' lReadBaud keeps the requested rate so that the check after the loop can compare it with
        ' the rate the device accepted.
        lReadBaud = lBaud

        ' Sends bytes 81 and 124 and expects a two-byte reply before any rate change is tried;
        ' without that reply the timeout branch below runs instead.
        Kommunikation.SendBytes(AS_module.ChrB(81) & AS_module.ChrB(124))

        If Kommunikation.WaitForBytes(2, Kommunikation.fGlobalTimeout) Then
            lReturn = Kommunikation.ReadWord
            ' Only indices up to 9 are negotiated; a larger index is set to 2 in the Else branch
            ' without sending anything.
            If Kommunikation.wSerialBaudRate <= 9 Then
                ' The caller's timeout is saved here and restored after the loop or in
                ' AusgangFehler; lTimeOut stays 0 until this line, which tells the handler whether
                ' there is anything to restore.
                lTimeOut = Kommunikation.fGlobalTimeout
                Kommunikation.fGlobalTimeout = 0.1
                Kommunikation.sInBuffer = ""
                ' Before probing, the local port is put at 9600 so that the request can be
                ' understood by the device at its current rate.
                bStop = False
                'break cm_ComDataOn by sending a breakchar
                If gfrmMain.SerialPort.BaudRate <> 9600 Then
                    gfrmMain.SerialPort.BaudRate = 9600
                    Kommunikation.Wait(0.05)
                End If
                Do
                    ' Sends byte 81 and then the rate index. A response of 0 means the rate was
                    ' accepted, and only then is the local port switched to that rate. Any other
                    ' response lowers the index by one until it reaches 2, where the loop ends.
                    ' Example: at index 5, refusals at 5 and 4 and acceptance at 3 send three
                    ' requests and leave the port at lBaudField(3).
                    Kommunikation.SendBytes(AS_module.ChrB(81) & AS_module.ChrB(CByte(Kommunikation.wSerialBaudRate)))
                    lReturn = Kommunikation.GetResponse(Kommunikation.fGlobalTimeout)
                    If lReturn = 0 Then
                        gfrmMain.SerialPort.BaudRate = Definitionen.lBaudField(Kommunikation.wSerialBaudRate)
                        Kommunikation.Wait(0.05)
                        bStop = True
                    Else
                        If Kommunikation.wSerialBaudRate > 2 Then
                            Kommunikation.wSerialBaudRate -= 1
                        Else
                            Kommunikation.wSerialBaudRate = 2
                            bStop = True
                        End If
                        lBaud = Definitionen.lBaudField(Kommunikation.wSerialBaudRate)
                    End If
                Loop Until bStop = True

                ' The user is told only when the reached rate differs from the requested one, with
                ' xxx replaced by the requested rate and yyy by the reached one. The waiting form
                ' is hidden around the box, and nothing is shown in command mode.
                If lBaud <> lReadBaud Then
                    If Not bInCommandMode Then
                        If bFormWaitingActive Then sWaiting.HideForm()
                        sMsg = sLanguage(879)
                        sMsg = Replace(sMsg, "xxx", Trim(CStr(lReadBaud)))
                        sMsg = Replace(sMsg, "yyy", Trim(CStr(lBaud)))
                        NORROLIXMsgBox(sMsg, MsgBoxStyle.Exclamation, sLanguage(1), -1)
                        If bFormWaitingActive Then sWaiting.DisplayForm()
                    End If
                End If
                fGlobalTimeout = lTimeOut
            Else
                Kommunikation.wSerialBaudRate = 2
            End If
        Else
            ' With no reply and bTimeOut set, both flags are cleared. If the index was not already
            ' 2 it drops to 2 and the user is told the requested rate failed, unless in command
            ' mode. The return value then comes from StartCommunication. Without bTimeOut the
            ' function returns False.
            If bTimeOut = True Then
                bTimeOut = False
                bTryChangeBaudrate = False
                If Kommunikation.wSerialBaudRate <> 2 Then 'ONLY FOR VoP 220
                    Kommunikation.wSerialBaudRate = 2

                    If Not bInCommandMode Then
                        If bFormWaitingActive Then sWaiting.HideForm()
                        NORROLIXMsgBox(sLanguage(390) & Trim(CStr(lBaud)) & " " & sLanguage(391), MsgBoxStyle.Exclamation, sLanguage(1), -1)
                    End If
                End If
                If StartCommunication() Then Return True Else Return False
            Else
                Return False
            End If
        End If
        Exit Function

AusgangFehler:
        ' The timeout is restored only if the negotiation branch had already saved it.
        If lTimeOut <> 0 Then Kommunikation.fGlobalTimeout = lTimeOut
        If bFormWaitingActive Then sWaiting.HideForm()
        ChangeBaudrate = False
        ' Errors 8000 to 8021 show a user message, with 8015 getting its own text, and nothing is
        ' shown in command mode; all other errors go to GlobalErrorHandler.
        If Err.Number >= 8000 And Err.Number <= 8021 Then
            If Not bInCommandMode Then
                If Err.Number = 8015 Then
                    NORROLIXMsgBox(sLanguage(1184), MsgBoxStyle.Exclamation, sLanguage(1), -1)
                Else
                    NORROLIXMsgBox(sLanguage(50), MsgBoxStyle.Exclamation, sLanguage(1), -1)
                End If
            End If
        Else
            GlobalErrorHandler()
        End If
    End Function

    Sub ScanSerialPort()

        ' The wait cursor stays on until ShowWaitingWindow returns for the eScanSerialPort
        ' routine.
        Cursor.Current = Cursors.WaitCursor
        ShowWaitingWindow(eWaitingRoutine.eScanSerialPort, sLanguage(875), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Tries each sCommPort entry from index 1 that has bUsePort set and that COMCheckPort can
    ''' open, always at rate index 2. A port counts as found when StartCommunication, GetVersion,
    ''' GetParDefCheckSum and GetAllowedVersion all succeed, and the user is then asked whether to
    ''' keep it. The function returns True (-1 as Integer) after a Yes and 0 otherwise.
    ''' </summary>
    Function CommScanSerialPort() As Integer

        Dim AlteBaudrate As Short
        Dim ALtePort As Short
        Dim VersionRec As VersionStruct
        VersionRec = New VersionStruct

        Dim lMsg As Integer
        Dim MsgText As String
        Dim iC As Short
        Dim SystemProperties As SystemPropertyStruct
        Dim GovernorRec As GovernorStruct

        CommScanSerialPort = 0

        MsgText = ""

        ' The port and the rate index are saved so that the scan puts them back afterwards, except
        ' that an accepted port replaces the saved port.
        ALtePort = Kommunikation.wPortNumber

        AlteBaudrate = Kommunikation.wSerialBaudRate
        Kommunikation.wSerialBaudRate = 2

        For iC = 1 To UBound(sCommPort)
            If sCommPort(iC).bUsePort Then
                If COMCheckPort(sCommPort(iC).wPortNumber) Then
                    Kommunikation.wPortNumber = sCommPort(iC).wPortNumber
                    sWaiting.sMessage = Replace(sLanguage(768), "xxx", Trim(CStr(Kommunikation.wPortNumber)))

                    If Kommunikation.StartCommunication() Then
                        If Kommunikation.GetVersion(VersionRec, GovernorRec) Then
                            If Kommunikation.GetParDefCheckSum(VersionRec, GovernorRec) Then
                                SystemProperties = GetSystemProperties(VersionRec, GovernorRec.bExtendedSoftwareVersion)
                                If GetAllowedVersion(SystemProperties, True, False, 0, True) Then
                                    ' Communication is stopped before the question so that the
                                    ' Exit For after a Yes leaves no link open; a No falls through
                                    ' to the next StopCommunication.
                                    Kommunikation.StopCommunication(True, False)
                                    MsgText = SystemProperties.sSystemName & " - SW " & sProperties.sSoftwareVersionName
                                    ' Stores the system name and sProperties.sSoftwareVersionName
                                    ' under Options\SystemsAtPort in the value Port followed by
                                    ' the port number.
                                    SetRegistry("Options\SystemsAtPort", "Port" & Trim(CStr(Kommunikation.wPortNumber)), MsgText)
                                    MsgText = Replace(sLanguage(769), "xxx", SystemProperties.sSystemName)
                                    MsgText = Replace(MsgText, "yyy", SystemProperties.sSoftwareVersionName)
                                    MsgText = Replace(MsgText, "zzz", Trim(CStr(Kommunikation.wPortNumber)))
                                    lMsg = NORROLIXMsgBox(MsgText & vbNewLine & sLanguage(770), MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, sLanguage(875), -1)
                                    If lMsg = MsgBoxResult.Yes Then
                                        ' Overwriting ALtePort makes the restore after the loop
                                        ' keep the accepted port.
                                        ALtePort = Kommunikation.wPortNumber
                                        CommScanSerialPort = True
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                        Kommunikation.StopCommunication(True, False)
                    Else
                        Kommunikation.StopCommunication(True, False)
                    End If
                End If
            End If
        Next
        ' Clears bTimeOut, which failed probes may have set, before restoring the port and the
        ' rate index.
        Kommunikation.bTimeOut = False
        Kommunikation.wPortNumber = ALtePort
        Kommunikation.wSerialBaudRate = AlteBaudrate
    End Function

    ''' <summary>
    ''' Rebuilds sCommPort from Plug and Play entries whose Name contains "(COM". It keeps ports
    ''' already in use here and ports that COMCheckPort can open, then sorts the array with
    ''' PortComparer. Each kept port with bUsePort set adds one to wCommPortCount.
    ''' </summary>
    Sub CheckForPorts()
        Dim query As String = "Select Name from Win32_PnPEntity Where Name LIKE '%(COM%'"
        Dim searcher As ManagementObjectSearcher
        Dim collection As ManagementObjectCollection
        Dim ComPortIndex As Short
        Dim iComPos, iPort As Short
        Dim bOK, bIsOpen As Boolean

        Try
            ' Resets the list. Entries start at index 1; it stays empty when the query fails.
            ReDim sCommPort(0)
            searcher = New ManagementObjectSearcher(query)
            collection = searcher.Get()
            For Each obj As ManagementObject In collection
                For Each prop As PropertyData In obj.Properties
                    ' Example: the Name "USB Serial Port (COM3)" gives iComPos 17. Dropping the
                    ' last character leaves "USB Serial Port (COM3", the text from position 21
                    ' yields port 3, and the friendly name becomes "(USB Serial Port)".
                    iComPos = InStr(prop.Value, "(COM")
                    prop.Value = Mid(prop.Value, 1, Len(prop.Value) - 1)
                    'get comport index
                    iPort = CShort(Val(Mid(prop.Value, iComPos + 4)))

                    ' A port this program already holds open, either as the online port or as
                    ' gfrmMain.SerialPort, would fail a test open, so it is accepted directly and
                    ' marked bIsOpen.
                    If (bOnline And iPort = wPortNumber) Or (gfrmMain.SerialPort.IsOpen And gfrmMain.SerialPort.PortName = "COM" & CStr(CInt(iPort))) Then
                        bOK = True
                        bIsOpen = True
                    Else
                        If COMCheckPort(iPort) Then
                            bOK = True
                            bIsOpen = False
                        Else
                            bOK = False
                            bIsOpen = False
                        End If
                    End If

                    If bOK Then
                        ' Grows the array by one so each kept port gets the next index, leaving
                        ' index 0 unused.
                        ReDim Preserve sCommPort(sCommPort.GetUpperBound(0) + 1)
                        ComPortIndex = sCommPort.GetUpperBound(0)
                        sCommPort(ComPortIndex).wPortNumber = iPort
                        sCommPort(ComPortIndex).sFriendlyName = "(" & Mid(prop.Value, 1, iComPos - 2) & ")"
                        ' Open ports always get bUsePort True. Other ports read UsePort followed
                        ' by the port number from Options\SerialBaud, with CheckAllowedUsePort as
                        ' the default. That default needs the sFriendlyName set just above.
                        If bIsOpen Then
                            sCommPort(ComPortIndex).bUsePort = True
                        Else
                            sCommPort(ComPortIndex).bUsePort = CBool(GetRegistry("Options\SerialBaud", "UsePort" & CStr(CInt(iPort)), CheckAllowedUsePort(ComPortIndex)))
                        End If
                        If sCommPort(ComPortIndex).bUsePort Then wCommPortCount += 1
                    End If
                Next
            Next

            Dim cc As New cComparer.PortComparer
            System.Array.Sort(sCommPort, cc)
        Catch x As Exception
            ' An error shows the exception text and skips the sort, leaving the entries collected
            ' so far unsorted.
            MsgBox(x.ToString)
        Finally
            If collection IsNot Nothing Then collection.Dispose()
            If searcher IsNot Nothing Then searcher.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Returns True only when gfrmMain.TestPort could be opened as COM plus lPort, closing it again
    ''' at once. Open errors are swallowed, so a busy or absent port gives False.
    ''' </summary>
    Function COMCheckPort(ByVal lPort As Integer) As Boolean
        Dim bOK As Boolean = False

        Try
            gfrmMain.TestPort.PortName = "COM" & lPort
            gfrmMain.TestPort.Open()
        Catch ex As Exception
        Finally
            If gfrmMain.TestPort.IsOpen = True Then
                gfrmMain.TestPort.Close()
                bOK = True
            End If
        End Try

        Return bOK
    End Function

    ''' <summary>
    ''' Finds FTDI and Prolific USB-serial devices, reads their driver versions from the registry,
    ''' and stores the last version seen under Software\FenneVik 2000\Drivers. When a version is
    ''' below its minimum, a warning dialog is shown, and the dialog's check box can turn VersionMsg
    ''' off.
    ''' </summary>
    Sub CheckUSBToRS232DriverVersion()
        Dim FtdiDriverVersion As String = ""
        Dim ProlificDriverVersion As String = ""
        Dim VTDriverVersion As String = ""
        Dim bOlder, bOlder_Prolific As Boolean
        Dim bShowVersionMsg As Boolean
        Dim MinVersion, MinVersionProlific As String
        Dim FoundProlfic As String = ""
        Dim FoundFtdi As String = ""
        Dim FoundCh340 As String = ""
        Dim msg As New MsgClass
        Dim DialogFontStyle As FontStyle = FontStyle.Regular
        Try
            Dim vResult As Object = Nothing
            ' While VersionMsg is True, the versions are compared on every run.
            bShowVersionMsg = CBool(GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "VersionMsg", True))

            Dim searcher As ManagementObjectSearcher
            Dim collection As ManagementObjectCollection
            searcher = New ManagementObjectSearcher("root\cimv2", "SELECT * FROM Win32_USBControllerDevice")
            collection = searcher.Get()

            Dim lProlificPos As Integer
            Dim lFtdiPos As Integer
            Dim value As String
            Dim comPtr As ManagementObject = Nothing

            'Pl2303-Serial%26Vid_067b%26Pid_2303%5C6%268397178%260
            'FTDIBUS\VID_0403+PID_6001+A703FAOSA\0000
            'Enum the Com ports
            For Each comPtr In collection
                If ContainsOfAny(comPtr.GetPropertyValue("Dependent").ToString, {"FTDI", "Prolific"}) Then
                    value = comPtr.GetPropertyValue("Dependent").ToString
                    ' Dependent is a WMI object path with doubled backslashes and a closing quote.
                    ' Undoing both leaves text whose part from the vendor name onward is the
                    ' device key under Enum.
                    value = Replace(value, "\\", "\")
                    value = value.Substring(0, value.Length - 1)
                    lProlificPos = InStr(value, "Prolific", CompareMethod.Binary)
                    lFtdiPos = InStr(value, "FTDI", CompareMethod.Binary)

                    ' FTDI is tested first, so a path naming both vendors counts as FTDI; with
                    ' several devices of one vendor, the last one read sets the version.
                    If lFtdiPos > 0 Then
                        value = value.Substring(lFtdiPos - 1)
                        ' The Driver value under Enum names the driver's class key, and
                        ' DriverVersion under that key is the version string.
                        value = GetRegistryValue(HKEY_LOCAL_MACHINE, "SYSTEM\CurrentControlSet\Enum\" & value, "Driver", Nothing)
                        value = GetRegistryValue(HKEY_LOCAL_MACHINE, "SYSTEM\CurrentControlSet\Control\Class\" & value, "DriverVersion", Nothing)
                        FtdiDriverVersion = value
                    ElseIf lProlificPos > 0 Then
                        value = value.Substring(lProlificPos - 1)
                        value = GetRegistryValue(HKEY_LOCAL_MACHINE, "SYSTEM\CurrentControlSet\Enum\" & value, "Driver", Nothing)
                        value = GetRegistryValue(HKEY_LOCAL_MACHINE, "SYSTEM\CurrentControlSet\Control\Class\" & value, "DriverVersion", Nothing)
                        ProlificDriverVersion = value
                    End If
                End If
            Next

            If FtdiDriverVersion <> "" Or ProlificDriverVersion <> "" Then
                vResult = GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "FTDI", "")
                FoundFtdi = CStr(vResult)
                MinVersion = "2.12.28.0"
                ' Without VersionMsg, FTDI is compared with its minimum only when its version
                ' differs from the stored one; the stored value is then updated.
                If bShowVersionMsg Or FtdiDriverVersion <> FoundFtdi Then
                    If FtdiDriverVersion <> "" Then
                        bOlder = IsOlderVersion(FtdiDriverVersion, MinVersion)
                        SetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "FTDI", FtdiDriverVersion)
                    End If
                End If
                If ProlificDriverVersion <> "" Then
                    vResult = GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "Prolific", "")
                    FoundProlfic = CStr(vResult)
                    Dim OSVersion As Integer = Environment.OSVersion.Version.Major
                    If OSVersion > 5 Then
                        MinVersionProlific = "5.1.0.0"
                    Else
                        MinVersionProlific = "5.0.7.16"
                    End If
                    If bShowVersionMsg Or ProlificDriverVersion <> FoundProlfic Then
                        bOlder_Prolific = IsOlderVersion(ProlificDriverVersion, MinVersionProlific)
                        SetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "Prolific", ProlificDriverVersion)
                    End If
                End If
                ' The dialog is shown in the desktop font. Ticking its check box stores VersionMsg
                ' as False, so later runs compare versions only after a driver change.
                If bOlder Or bOlder_Prolific Then

                    DialogFontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
                    msg.myFont = New Font(sDesktopFont.sName, sDesktopFont.wSize, DialogFontStyle, GraphicsUnit.Point, sDesktopFont.cCharset)

                    msg.MessageEx(MsgText_OldDriverVersion(bOlder_Prolific, bOlder, False), norrolixMsgboxStyle.Inf_OK, {sLanguage(168)}, norrolixMsgBtnStyle.mb_Exclamation, sLanguage(138), "", 0, True, sLanguage(1298), False, norrolixAutoCloseTimer.ac_0Sec)
                    bShowVersionMsg = CBool(IIf(msg.Checked, False, True))

                    msg = Nothing
                    SetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\Drivers", "VersionMsg", bShowVersionMsg)
                End If
            End If
        Catch x As Exception
            MsgBox(x.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Supplies the default for a port with no stored UsePort setting: False when the friendly name
    ''' contains BT or Bluetooth, otherwise True.
    ''' </summary>
    Private Function CheckAllowedUsePort(Index As Integer) As Boolean
        If InStr(sCommPort(Index).sFriendlyName, "BT") > 0 Or InStr(sCommPort(Index).sFriendlyName, "Bluetooth") > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

End Module
