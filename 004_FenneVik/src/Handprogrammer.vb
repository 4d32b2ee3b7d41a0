' Talks to a hand programmer over a serial port: it opens the port, identifies which of three
' protocol generations (200, 300, 301) the device speaks, reads its dataset version, and moves
' parameter sets and device settings in both directions. HP_GetLevelID stores the protocol in
' sHPVersion.wVersion, and the telegram builders and readers branch on it, so CommInitHandProgComm
' runs it before HP_GetDataSetVersion. HP_ReceiveParamSet compares the device's version with the
' loaded one and loads matching version files when they differ, and only then pulls the
' parameters. Outgoing telegrams are built as byte strings, with words sent low byte first and a
' checksum appended, and each send waits for a response code.
Option Strict Off
Option Explicit On
Module Handprogrammer
    ''' <summary>
    ''' Filled by HP_GetDataSetVersion from the device; HP_ReceiveParamSet compares it with sVersion
    ''' to decide whether matching version files must be loaded first.
    ''' </summary>
    Public sDataSetVersion As DataSetStruct
    ''' <summary>
    ''' Filled by HP_GetLevelID; its wVersion of 200, 300 or 301 selects the telegram layout in the
    ''' routines below.
    ''' </summary>
    Public sHPVersion As HPStruct
    ''' <summary>
    ''' This timeout goes to each WaitForBytes and GetResponse call in this module, except the one
    ''' in CommSendHandprogrammerConfig.
    ''' </summary>
    Public fHPTimeout As Double
    ''' <summary>
    ''' HP_GetParamSet resets this to 0 before reading, and rebuilds limits and the mask only if it
    ''' is positive afterwards.
    ''' </summary>
    Public lLoadedParams As Integer

    Public Structure HPStruct
        Dim wVersion As Short
        Dim wLevel As Short
        Dim lIdentifier As Integer
        Dim wBrightness As Short
        Dim wContrast As Short
        Dim wFunctions As Integer
        Dim wStartWindow As Short
        Dim lSerialDateYearMonth As Integer
        Dim lSerialNumber As Integer
        <VBFixedArray(3)> Dim sAccess() As SW_VersionStruct
        <VBFixedArray(3)> Dim wAccessMask() As Short
        Dim wHWConfig As Short

        ''' <summary>
        ''' The arrays are Nothing until this runs; ReDim 3 gives four slots, of which the telegrams
        ''' use indices 0 to 2. HP_GetLevelID calls this on every query, discarding earlier access
        ''' entries.
        ''' </summary>
        Sub Initialize()
            ReDim sAccess(3)
            ReDim wAccessMask(3)
        End Sub
    End Structure

    Public Structure DataSetStruct
        Dim lHardware As Integer
        Dim lHardwareTyp As Integer
        Dim lSoftware As Integer
        Dim lUserSoftware As Integer
        Dim lParameter As Integer
        Dim sSoftware As SW_VersionStruct
        ''' <summary>
        ''' Set when the device's software number uses the wider encoding; HP_ReceiveParamSet then
        ''' names the ._pp file with eight hex digits instead of four.
        ''' </summary>
        Dim bExtendedSoftwareVersion As Boolean
    End Structure

    ''' <summary>
    ''' Runs one session: it connects through the waiting window, opens the hand programmer form if
    ''' that succeeded, then releases the port and clears the session flags; exceptions are shown as
    ''' text.
    ''' </summary>
    Public Sub HandProgCommunication()
        Try
            ' ShowWaitingWindow is asked for eInitHandProgComm, and its outcome is read from
            ' sWaiting.wReturnValue: nonzero opens the form modally, zero shows message 505.
            bHandprogrammerComm = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ShowWaitingWindow(eWaitingRoutine.eInitHandProgComm, sLanguage(22), sLanguage(67), eWaitingType.eMsgOnly, Nothing)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            If sWaiting.wReturnValue <> 0 Then
                ShowModalWindow(New frmHandProg())
            Else
                NORROLIXMsgBox(sLanguage(505), 48, sLanguage(22), -1)
            End If

            ' The port is closed after the modal form returns, whichever branch ran, so it is free
            ' for the next session.
            If gfrmMain.SerialPort.IsOpen = True Then
                gfrmMain.SerialPort.Close()
            End If

            bHandprogrammerComm = False
            bTimeOut = False

        Catch ex As Exception
            'Fehlerbehandlung
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the port opens and the dataset version is read; any exception closes
    ''' the port, hides the waiting form if it is shown, and returns False.
    ''' </summary>
    Public Function CommInitHandProgComm() As Boolean
        Try
            CommInitHandProgComm = False

            If gfrmMain.SerialPort.IsOpen = True Then
                gfrmMain.SerialPort.Close()
            End If

            ' The port is closed and reopened so that a new name can apply; wPortNumber 3 gives
            ' COM3 at 9600 baud, and stale output is discarded before the first command.
            gfrmMain.SerialPort.PortName = "COM" & wPortNumber
            gfrmMain.SerialPort.BaudRate = 9600
            gfrmMain.SerialPort.Open()
            gfrmMain.SerialPort.DiscardOutBuffer()

            bTimeOut = False
            ' Order matters here: HP_GetLevelID sets sHPVersion.wVersion, which decides how
            ' HP_GetDataSetVersion reads its reply. The function returns the result of the
            ' dataset-version query; the result of the level query is not used.
            HP_GetLevelID()
            CommInitHandProgComm = HP_GetDataSetVersion()

        Catch ex As Exception
            'Fehlerbehandlung
            If bFormWaitingActive Then
                sWaiting.HideForm()
            End If

            If gfrmMain.SerialPort.IsOpen Then
                gfrmMain.SerialPort.Close()
            End If
            bTimeOut = False

            ' Errors numbered 8000 to 8021 get the communication message, and all others go to
            ' GlobalErrorHandler.
            If Err().Number >= 8000 And Err().Number <= 8021 Then
                NORROLIXMsgBox(sLanguage(50), 48, sLanguage(1), -1)
            Else
                GlobalErrorHandler()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Result codes: 0 to 3 come from HP_GetParamSet, 4 means SetNewVersion failed, and 5 means no
    ''' matching version file was found.
    ''' </summary>
    Public Function HP_ReceiveParamSet() As Short
        Dim sMainVersion, sUserVersion As String
        Dim i, iFile As Short
        Dim Dir As System.IO.DirectoryInfo
        Dim Files() As System.IO.FileInfo
        Dim Version As VersionStruct

        sMainVersion = ""
        sUserVersion = ""
        Version = New VersionStruct

        If sHPVersion.wVersion = 200 Then
            ' When the loaded version already matches the device, the set is read at once without
            ' loading any files.
            If bVersionInit = True And sDataSetVersion.lHardware = sVersion.lHardware And sDataSetVersion.lSoftware = sVersion.lSoftware And sDataSetVersion.lUserSoftware = sVersion.lUserSoftware And sDataSetVersion.lParameter = sVersion.lParameter Then
                HP_ReceiveParamSet = HP_GetParamSet()
            Else
                iFile = FreeFile()
                Dir = New System.IO.DirectoryInfo(sApplicationDataPath & "\")
                ' Protocol 200 files are found by software number alone: lSoftware 300 is hex 12C,
                ' padded to 012C, which matches *012C._pp. Each candidate is read with ReadPPFile,
                ' and the first whose four version numbers match is loaded.
                Files = Dir.GetFiles("*" & RightString("0000" & Hex$(sDataSetVersion.lSoftware), 4) & "._pp")

                If Files.Length > 0 Then
                    ' The result is preset to 5, so a search that matches no file reports the same
                    ' as having no file at all.
                    HP_ReceiveParamSet = 5
                    For i = 0 To Files.Length - 1
                        ReadPPFile(sApplicationDataPath & "\" & Files(i).Name, Version)
                        If sDataSetVersion.lHardware = Version.lHardware And sDataSetVersion.lSoftware = Version.lSoftware And sDataSetVersion.lUserSoftware = Version.lUserSoftware And sDataSetVersion.lParameter = Version.lParameter Then
                            If SetNewVersion(Files(i).Name, "", False, True) Then
                                HP_ReceiveParamSet = HP_GetParamSet()
                            Else
                                HP_ReceiveParamSet = 4
                            End If
                            Exit For
                        End If
                    Next i
                Else
                    HP_ReceiveParamSet = 5
                End If
            End If
        Else
            ' Unlike protocol 200, the hardware type is also compared, and the file is named
            ' directly rather than searched for.
            If bVersionInit = True And sDataSetVersion.lHardware = sVersion.lHardware And sDataSetVersion.lHardwareTyp = sVersion.lHardwareTyp And sDataSetVersion.lSoftware = sVersion.lSoftware And sDataSetVersion.lUserSoftware = sVersion.lUserSoftware And sDataSetVersion.lParameter = sVersion.lParameter Then
                HP_ReceiveParamSet = HP_GetParamSet()
            Else
                If sDataSetVersion.bExtendedSoftwareVersion Then
                    ' The name is the hardware type as four hex digits plus the software number as
                    ' eight (extended) or four hex digits, upper-cased: hardware type 2 and
                    ' software 300 give 0002012C._pp.
                    sMainVersion = UCase$(RightString("0000" & Hex$(sDataSetVersion.lHardwareTyp), 4) & RightString("00000000" & Hex$(sDataSetVersion.lSoftware), 8)) & "._pp"
                Else
                    sMainVersion = UCase$(RightString("0000" & Hex$(sDataSetVersion.lHardwareTyp), 4) & RightString("0000" & Hex$(sDataSetVersion.lSoftware), 4)) & "._pp"
                End If

                If System.IO.File.Exists(sApplicationDataPath & "\" & sMainVersion) Then
                    ' A nonzero user software number also requires its ._u2 file, named from the
                    ' hardware type and the user software number; if that file is absent, the
                    ' result is 5 and nothing is loaded.
                    If sDataSetVersion.lUserSoftware <> 0 Then
                        sUserVersion = UCase$(RightString("0000" & Hex$(sDataSetVersion.lHardwareTyp), 4) & RightString("0000" & Hex$(sDataSetVersion.lUserSoftware), 4)) & "._u2"
                        If System.IO.File.Exists(sApplicationDataPath & "\" & sUserVersion) = False Then
                            HP_ReceiveParamSet = 5
                            Exit Function
                        End If
                    Else
                        sUserVersion = ""
                    End If
                    If SetNewVersion(sMainVersion, sUserVersion, False, True) Then
                        HP_ReceiveParamSet = HP_GetParamSet()
                    Else
                        HP_ReceiveParamSet = 4
                    End If
                Else
                    HP_ReceiveParamSet = 5
                End If
            End If
        End If
    End Function

    Private Function HP_GetParamSet() As Short
        Dim iCount As Integer

        ' The mask and the loaded count are cleared before any data arrives, and the rebuild below
        ' is skipped when nothing was loaded.
        Call ClearMask()
        lLoadedParams = 0
        sWaiting.sMessage = sLanguage(507)

        lChecksum = 0
        SendBytes(ChrB(&H3EuS))

        If WaitForBytes(2, fHPTimeout) Then
            ' The reply starts with a length word that counts itself: 2 means no parameters
            ' (result 3). Otherwise iCount - 2 payload bytes go to the extractor for the protocol
            ' in use. Results are 0 for success, 1 for a timeout and 2 for an incomplete reply
            ' without a timeout.
            iCount = ReadWord()
            If iCount = 2 Then
                HP_GetParamSet = 3
            Else
                If WaitForBytes(iCount, fHPTimeout) Then
                    If sHPVersion.wVersion = 200 Then
                        Call HP_ExtractDataSetHP2(iCount - 2)
                    Else
                        Call HP_ExtractDataSetHP3(iCount - 2)
                    End If
                    HP_GetParamSet = 0
                Else
                    If bTimeOut Then
                        HP_GetParamSet = 1
                    Else
                        HP_GetParamSet = 2
                    End If
                End If
            End If
        Else
            HP_GetParamSet = 1
        End If

        If lLoadedParams > 0 Then
            ' Protocol 200 needs only MakeVariableLimits, while the others first build the limit
            ' parameters. After that the values are rebuilt, copied to the mask, and the mask is
            ' enabled.
            If sHPVersion.wVersion = 200 Then
                Call MakeVariableLimits()
            Else
                Call MakeVariableLimitParams()
                Call MakeVariableLimits()
            End If

            Call AllValuesRebuild()
            Call SetParamsToMask()
            Call ToggleMask(True)
        End If
    End Function

    Public Function HP_GetDataSetVersion() As Boolean
        Dim iCount As Integer

        lChecksum = 0
        HP_GetDataSetVersion = False
        SendBytes(ChrB(&H3FuS))

        ' Each branch reads the fields in its own order; the result stays False if the awaited
        ' bytes do not arrive or if wVersion is none of 200, 300 or 301.
        With sDataSetVersion
            .bExtendedSoftwareVersion = False
            Select Case sHPVersion.wVersion
                Case 200
                    ' Protocol 200 waits for ten bytes and reads four words; it carries no
                    ' hardware type, so that field is set to 0.
                    If WaitForBytes(10, fHPTimeout) Then
                        .lHardware = ReadWord()
                        .lSoftware = ReadWord()
                        .lUserSoftware = ReadWord()
                        .lParameter = ReadWord()
                        .lHardwareTyp = 0
                        HP_GetDataSetVersion = True
                    End If

                Case 300
                    ' Protocol 300 sends the parameter number before the hardware type and carries
                    ' no user software number.
                    If WaitForBytes(10, fHPTimeout) Then
                        .lHardware = ReadWord()
                        .lSoftware = ReadWord()
                        .lParameter = ReadWord()
                        .lHardwareTyp = ReadWord()
                        .lUserSoftware = 0
                        HP_GetDataSetVersion = True
                    End If

                Case 301
                    ' Protocol 301 replies with a length word; a length of 2 means an empty
                    ' record, which zeroes every field but still returns True.
                    If WaitForBytes(2, fHPTimeout) Then
                        iCount = ReadWord()
                        If WaitForBytes(iCount, fHPTimeout) Then
                            If iCount = 2 Then
                                .lHardware = 0
                                .sSoftware.lCustomer = 0
                                .sSoftware.lVariant = 0
                                .sSoftware.lChangeIndex = 0
                                .lParameter = 0
                                .lHardwareTyp = 0
                                .lUserSoftware = 0
                                .lSoftware = 0
                            Else
                                .lHardware = ReadWord()
                                .sSoftware.lCustomer = ReadWord()
                                .sSoftware.lVariant = ReadWord()
                                .sSoftware.lChangeIndex = ReadWord()
                                .lParameter = ReadWord()
                                .lHardwareTyp = ReadWord()
                                .lUserSoftware = ReadWord()
                                ' The software number is packed from customer, variant and change
                                ' index. A customer of at most 65 with a variant of at most 9 uses
                                ' customer * 1000, so 12, 3, 45 gives 12345. Otherwise the wider
                                ' customer * 10000 form applies and the extended flag is set, so
                                ' 70, 1, 5 gives 700105.
                                If .sSoftware.lCustomer > 65 Or .sSoftware.lVariant > 9 Then
                                    .bExtendedSoftwareVersion = True
                                    .lSoftware = .sSoftware.lCustomer * 10000 + .sSoftware.lVariant * 100 + .sSoftware.lChangeIndex
                                Else
                                    .lSoftware = .sSoftware.lCustomer * 1000 + .sSoftware.lVariant * 100 + .sSoftware.lChangeIndex
                                End If
                            End If
                            HP_GetDataSetVersion = True
                        End If
                    End If

            End Select
        End With
    End Function

    ''' <summary>
    ''' Returns 0 when every step is acknowledged, 1 when one step fails, and 2 when that failure
    ''' came with a timeout.
    ''' </summary>
    Public Function HP_SendParamSet(ByVal wSaveMode As Short) As Short
        HP_SendParamSet = 1

        ' Steps run in a fixed order and stop at the first failure: the version, parameter lists
        ' 0, 2 and 3, then a closing &H3D telegram whose layout depends on the protocol.
        If HP_SendVersion() Then
            If HP_SendParamList(0, wSaveMode) Then
                If HP_SendParamList(2, wSaveMode) Then
                    If HP_SendParamList(3, wSaveMode) Then
                        If sHPVersion.wVersion = 200 Then
                            SendBytes(ChrB(&H3DuS) & ChrB(2) & ChrB(0) & ChrB(2) & ChrB(0))
                        Else
                            SendBytes(ChrB(&H3DuS) & ChrB(0) & ChrB(0) & ChrB(0) & ChrB(0) & ChrB(0) & ChrB(0))
                        End If

                        If GetResponse(fHPTimeout) = 0 Then
                            HP_SendParamSet = 0
                        End If
                    End If
                End If
            End If
        End If

        If HP_SendParamSet = 1 And bTimeOut Then
            HP_SendParamSet = 2
        End If
    End Function

    Private Function HP_SendParam(ByVal sBytes As String) As Boolean
        Dim lChk As Integer

        ' The checksum is appended low byte first, the byte order used by every telegram here.
        lChk = GetChecksum(sBytes, 0)
        sBytes = sBytes & ChrB(GetLow(lChk)) & ChrB(GetHigh(lChk))

        ' Protocol 200 takes the command byte on its own and needs a 0.4 s pause before the data;
        ' the later protocols take both in one write.
        If sHPVersion.wVersion = 200 Then
            SendBytes(ChrB(&H3DuS))
            Call Wait(0.4)
            SendBytes(sBytes)
        Else
            SendBytes(ChrB(&H3DuS) & sBytes)
        End If

        If GetResponse(fHPTimeout) = 0 Then
            HP_SendParam = True
        Else
            HP_SendParam = False
        End If
    End Function

    'Version senden
    Private Function HP_SendVersion() As Boolean
        Dim sTelegram As String
        Dim chk As Integer

        sTelegram = ""
        lChecksum = 0
        ' Every word is sent low byte then high byte, and the hardware number leads in all three
        ' layouts.
        sTelegram = ChrB(GetLow(sVersion.lHardware)) & ChrB(GetHigh(sVersion.lHardware))

        If sHPVersion.wVersion = 200 Then
            sTelegram = sTelegram & ChrB(GetLow(sVersion.lSoftware)) & ChrB(GetHigh(sVersion.lSoftware))
            sTelegram = sTelegram & ChrB(GetLow(sVersion.lUserSoftware)) & ChrB(GetHigh(sVersion.lUserSoftware))
            sTelegram = sTelegram & ChrB(GetLow(sVersion.lParameter)) & ChrB(GetHigh(sVersion.lParameter))
            chk = GetChecksum(sTelegram, 0)
            sTelegram = sTelegram & ChrB(GetLow(chk)) & ChrB(GetHigh(chk))

            ' Protocol 200 receives command &H3C alone, with a 0.5 s pause before the telegram.
            SendBytes(ChrB(&H3CuS))
            Call Wait(0.5)
            SendBytes(sTelegram)
        Else
            If sHPVersion.wVersion = 300 Then
                ' Protocol 300 carries the software, parameter and hardware type numbers with no
                ' length prefix.
                sTelegram = sTelegram & ChrB(GetLow(sVersion.lSoftware)) & ChrB(GetHigh(sVersion.lSoftware))
                sTelegram = sTelegram & ChrB(GetLow(sVersion.lParameter)) & ChrB(GetHigh(sVersion.lParameter))
                sTelegram = sTelegram & ChrB(GetLow(sVersion.lHardwareTyp)) & ChrB(GetHigh(sVersion.lHardwareTyp))
                chk = GetChecksum(sTelegram, 0)
                sTelegram = sTelegram & ChrB(GetLow(chk)) & ChrB(GetHigh(chk))
            Else
                ' Any other protocol gets the software version as three words from sProperties,
                ' which HP_GetLevelID sets through GetSystemProperties.
                sTelegram = sTelegram & ChrB(GetLow(sProperties.sSwVersion.lCustomer)) & ChrB(GetHigh(sProperties.sSwVersion.lCustomer))
                sTelegram = sTelegram & ChrB(GetLow(sProperties.sSwVersion.lVariant)) & ChrB(GetHigh(sProperties.sSwVersion.lVariant))
                sTelegram = sTelegram & ChrB(GetLow(sProperties.sSwVersion.lChangeIndex)) & ChrB(GetHigh(sProperties.sSwVersion.lChangeIndex))
                sTelegram = sTelegram & ChrB(GetLow(sVersion.lParameter)) & ChrB(GetHigh(sVersion.lParameter))
                sTelegram = sTelegram & ChrB(GetLow(sVersion.lHardwareTyp)) & ChrB(GetHigh(sVersion.lHardwareTyp))
                sTelegram = sTelegram & ChrB(GetLow(sVersion.lUserSoftware)) & ChrB(GetHigh(sVersion.lUserSoftware))
                ' The length prefix counts itself: seven words make 14 bytes, so the prefix is 16.
                ' The checksum covers both the prefix and the payload.
                chk = LenB(sTelegram) + 2
                sTelegram = ChrB(GetLow(chk)) & ChrB(GetHigh(chk)) & sTelegram
                chk = GetChecksum(sTelegram, 0)
                sTelegram = sTelegram & ChrB(GetLow(chk)) & ChrB(GetHigh(chk))
            End If

            SendBytes(ChrB(&H3CuS) & sTelegram)
        End If

        If GetResponse(fHPTimeout) = 0 Then
            HP_SendVersion = True
        Else
            HP_SendVersion = False
        End If
    End Function

    Private Function HP_GetLevelID() As Boolean
        Dim i As Integer
        Dim k, l As Short
        Dim Version As VersionStruct

        Version = New VersionStruct

        HP_GetLevelID = False
        ' wVersion is zeroed first, so a reply with an unrecognised layout word leaves it at 0;
        ' HP_GetDataSetVersion then reads nothing and returns False.
        sHPVersion.wVersion = 0

        With sHPVersion
            Call .Initialize()
            lChecksum = 0
            ' Command &H40 is sent; if no two-byte reply arrives within fHPTimeout, the device is
            ' taken to be protocol 200, the timeout flag is cleared, and False is returned.
            SendBytes(ChrB(&H40uS))

            If WaitForBytes(2, fHPTimeout) Then
                i = ReadWord()
                ' A length above 255 is rejected, which leaves wVersion at 0 and returns False.
                If i <= 255 Then
                    If WaitForBytes(i, fHPTimeout) Then
                        i = ReadWord()
                        ' The first reply word picks the protocol: 0 means 300 and 1 means 301
                        ' (&H12D).
                        Select Case i
                            Case 0
                                .wVersion = 300
                            Case 1
                                .wVersion = &H12D
                        End Select

                        ' Protocol 301 sends two further queries, and each block of fields is read
                        ' only when its query succeeds.
                        If .wVersion = 301 Then
                            l = CommGetNORROLIXSerialNoDate()
                            If l Then
                                .lSerialDateYearMonth = ReadWord()
                                .lSerialNumber = ReadWord()
                            End If

                            l = CommGetHardwareConfig()
                            If l Then
                                .lIdentifier = ReadWord()
                                .wLevel = ReadByte()
                                .wBrightness = ReadByte()
                                .wContrast = ReadByte()
                                .wStartWindow = ReadByte()
                                ' A start window above 1 falls back to 0.
                                If .wStartWindow > 1 Then
                                    .wStartWindow = 0
                                End If
                                ' Three access entries follow, each a customer word followed by
                                ' variant, change index and mask bytes;
                                ' CommSendHandprogrammerConfig writes back this same layout.
                                For k = 0 To 2
                                    .sAccess(k).lCustomer = ReadWord()
                                    .sAccess(k).lVariant = ReadByte()
                                    .sAccess(k).lChangeIndex = ReadByte()
                                    .wAccessMask(k) = ReadByte()
                                Next k
                                .wFunctions = ReadByte()

                                ' These three bytes are skipped, and CommSendHandprogrammerConfig
                                ' writes zeros in their place.
                                Call ReadByte()  'Dummy
                                Call ReadByte()  'Dummy
                                Call ReadByte()  'Dummy

                                .wHWConfig = ReadByte()
                            End If
                        Else
                            ' Every layout other than 301, including an unrecognised one, reads
                            ' four words from the same reply; HP_SendLevelID writes these four
                            ' fields back.
                            .wLevel = ReadWord()
                            .lIdentifier = ReadWord()
                            .sAccess(0).lCustomer = ReadWord()
                            .wAccessMask(0) = ReadWord()
                        End If
                        ' Only the hardware type is set in Version; GetSystemProperties fills
                        ' sProperties, whose software version HP_SendVersion uses in its wider
                        ' layout.
                        Version.lHardwareTyp = 6001
                        sProperties = GetSystemProperties(Version, True)

                        HP_GetLevelID = True
                    End If
                End If
            Else
                .wVersion = 200
                bTimeOut = False
            End If
        End With
    End Function

    Public Function HP_SendLevelID() As Boolean
        Dim sTelegram As String
        Dim lCount As Integer

        sTelegram = ""
        With sHPVersion
            ' Four words go out low byte first, then a length prefix that counts itself (8 + 2 =
            ' 10), then a checksum over the prefix and payload, all led by command &H41.
            sTelegram = ChrB(GetLow(.wLevel)) & ChrB(GetHigh(.wLevel))
            sTelegram = sTelegram & ChrB(GetLow(.lIdentifier)) & ChrB(GetHigh(.lIdentifier))
            sTelegram = sTelegram & ChrB(GetLow(.sAccess(0).lCustomer)) & ChrB(GetHigh(.sAccess(0).lCustomer))
            sTelegram = sTelegram & ChrB(GetLow(.wAccessMask(0))) & ChrB(GetHigh(.wAccessMask(0)))
            lCount = LenB(sTelegram) + 2
            sTelegram = ChrB(GetLow(lCount)) & ChrB(GetHigh(lCount)) & sTelegram
            lCount = GetChecksum(sTelegram, 0)
            sTelegram = sTelegram & ChrB(GetLow(lCount)) & ChrB(GetHigh(lCount))
            SendBytes(ChrB(&H41uS) & sTelegram)

            If GetResponse(fHPTimeout) = 0 Then
                HP_SendLevelID = True
            Else
                HP_SendLevelID = False
            End If
        End With
    End Function

    Public Function CommSendHandprogrammerConfig() As Integer
        Dim sTelegram As String
        Dim lCount As Integer
        Dim i As Short

        CommSendHandprogrammerConfig = 0
        ' The telegram starts with byte 9 and has no length word. Single-byte fields send only
        ' their low byte, so values above 255 lose their high part. The layout is identifier word,
        ' level, brightness, contrast, start window, three access entries, functions, three zero
        ' bytes and hardware config, 27 bytes before the checksum.
        sTelegram = ChrB(9)
        With sHPVersion
            sTelegram = sTelegram & ChrB(GetLow(.lIdentifier)) & ChrB(GetHigh(.lIdentifier))
            sTelegram = sTelegram & ChrB(GetLow(.wLevel))
            sTelegram = sTelegram & ChrB(GetLow(.wBrightness))
            sTelegram = sTelegram & ChrB(GetLow(.wContrast))
            sTelegram = sTelegram & ChrB(GetLow(.wStartWindow))

            For i = 0 To 2
                sTelegram = sTelegram & ChrB(GetLow(.sAccess(i).lCustomer)) & ChrB(GetHigh(.sAccess(i).lCustomer))
                sTelegram = sTelegram & ChrB(GetLow(.sAccess(i).lVariant))
                sTelegram = sTelegram & ChrB(GetLow(.sAccess(i).lChangeIndex))
                sTelegram = sTelegram & ChrB(GetLow(.wAccessMask(i)))
            Next i

            sTelegram = sTelegram & ChrB(GetLow(.wFunctions))
            sTelegram = sTelegram & ChrB(&H0uS) & ChrB(&H0uS) & ChrB(&H0uS)
            sTelegram = sTelegram & ChrB(GetLow(.wHWConfig))

            ' The checksum also covers the leading 9.
            lCount = GetChecksum(sTelegram, 0)
            sTelegram = sTelegram & ChrB(GetLow(lCount)) & ChrB(GetHigh(lCount))

            SendBytes(ChrB(&H59uS) & sTelegram)
            ' Unlike the other telegrams here, this acknowledgement waits for fECUTimeout, and its
            ' result code is returned unchanged.
            CommSendHandprogrammerConfig = GetResponse(fECUTimeout)
        End With
    End Function
End Module
