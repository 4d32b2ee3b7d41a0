' Decides whether a firmware download file may be sent to the connected device, and also holds
' several unrelated helpers of the main module. CheckDownloadAcceptance drives the download path:
' FindSoftHardVersion reads version fields from the trailer at the end of the file,
' VerifyDownloadAcceptance compares the derived properties with the module-level sProperties of
' the connected device and returns a code, and ShowDownloadMessage turns that code into a dialog
' or a silent decision. Codes double as sLanguage indices, a code of 0 or less means proceed, and
' bInCommandMode suppresses the dialogs along that path. The remaining helpers cover key
' filtering, value limits, XOR string coding, instance numbering in the registry, monitor
' placement and component checks.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text

Partial Module MainModule

    ''' <summary>
    ''' Reentrancy guard for CheckParamsOnlineChanged: it is True only while that function's save
    ''' prompt is open, so a second call during the modal dialog does not open another prompt.
    ''' </summary>
    Dim bParamsOnlineCancel As Boolean


    ''' <summary>
    ''' Returns True only for the swapped pairs DC6/DC9 and DC11 integriert/separat, in either
    ''' direction; equal platforms and every other combination give False. VerifyDownloadAcceptance
    ''' calls it only in development mode after finding the platforms differ, to choose the
    ''' confirmable 595 over 594.
    ''' </summary>
    Private Function CheckPlatform(ByVal eFilePlatform As ePlatformTypes, ByVal eHwPlatform As ePlatformTypes) As Boolean

        Dim bOK As Boolean

        bOK = False
        Select Case eHwPlatform
            Case ePlatformTypes.eDC6
                If eFilePlatform = ePlatformTypes.eDC9 Then
                    bOK = True
                End If
            Case ePlatformTypes.eDC9
                If eFilePlatform = ePlatformTypes.eDC6 Then
                    bOK = True
                End If
            Case ePlatformTypes.eDC11_integriert
                If eFilePlatform = ePlatformTypes.eDC11_separat Then
                    bOK = True
                End If
            Case ePlatformTypes.eDC11_separat
                If eFilePlatform = ePlatformTypes.eDC11_integriert Then
                    bOK = True
                End If
        End Select

        CheckPlatform = bOK

    End Function

    ''' <summary>
    ''' Returns 0 when a trailer marker is found and the ByRef structures are filled. It returns
    ''' 1296 when only padding lies before the start of the file, and otherwise 592, 389 or -1,
    ''' depending on sProperties.bAcceptanceCodeRequired and bNORROLIXDevelopment. It also resets
    ''' the module-level sDataFlashDownload and may fill it.
    ''' </summary>
    Public Function FindSoftHardVersion(ByVal sFile As String, ByRef sDownFileSoftware As SW_VersionStruct, ByRef sDownFileVersion As VersionStruct, ByVal bBootBootLoader As Boolean) As Integer

        Dim sDownFileProperties = New SystemPropertyStruct

        Dim buffer() As Byte = Nothing
        Dim templatebuffer(100) As Byte
        Dim lIndex As Integer
        Dim lMaxIndex As Integer
        Dim lNameIndex As Integer
        Dim filenr As FileStream
        Dim filereader As BinaryReader
        Dim i As Integer
        Dim wFirst255Index As Short
        Dim j As Int16

        filenr = New FileStream(sFile, FileMode.Open, FileAccess.Read)
        filereader = New BinaryReader(filenr, Encoding.GetEncoding(28591))

        ' These are cleared first so that a file without a section table leaves no sections from
        ' an earlier call.
        sDataFlashDownload.wNoOfSections = 0
        sDataFlashDownload.lTotalSize = 0

        lMaxIndex = My.Computer.FileSystem.GetFileInfo(sFile).Length
        lIndex = lMaxIndex

        ' Scans backwards in 256-byte blocks, starting with the last 256 bytes of the file, to
        ' skip trailing 0xFF padding. After each read, wFirst255Index is the index of the last
        ' byte that is not 0xFF, or 0 when the whole block is padding; in that case the loop steps
        ' one block further back.
        ReDim buffer(255)
        Do
            lIndex = lIndex - 256
            ' lIndex below 1 means the scan reached the start of the file, which includes every
            ' file of 256 bytes or fewer. The call then fails with 1296 before any trailer is
            ' parsed.
            If lIndex < 1 Then ' read>255 Bytes before EOF
                filereader.Close()
                FindSoftHardVersion = 1296
                Exit Function
            End If
            filenr.Seek(lIndex, SeekOrigin.Begin)
            filereader.Read(buffer, 0, 256)
            wFirst255Index = 255
            For i = 255 To 0 Step -1
                If buffer(i) <> 255 Then Exit For
                wFirst255Index = wFirst255Index - 1
            Next
            If wFirst255Index = -1 Then wFirst255Index = 0
        Loop While buffer(wFirst255Index) = 255

        ' The trailer is the 101 bytes ending at the last non-padding byte. If that byte sits at
        ' index 100 or lower in the block, fewer than 101 bytes precede it there, so the bytes are
        ' read again from the file to put it at index 100. Example: a byte at index 40 means
        ' rereading from lIndex - 60.
        If wFirst255Index <= 100 Then
            lIndex = lIndex - 100 + wFirst255Index
            filenr.Seek(lIndex, SeekOrigin.Begin)
            filereader.Read(buffer, 0, 101)
            wFirst255Index = 100
        End If

        filereader.Close()
        ' After this copy, templatebuffer(100) is the last byte before the padding and
        ' templatebuffer(0) lies 100 bytes earlier.
        Array.Copy(buffer, CType(wFirst255Index - 100, Short), templatebuffer, 0, 101)

        ' The marker A3 57 DF 3C at indices 97 to 100, in ascending order, selects 16-bit fields
        ' stored high byte first. With byte 95 = 1 and byte 96 = 2, lChangeIndex = 2 + 256 * 1 =
        ' 258.
        If (templatebuffer(97) = &HA3 And templatebuffer(98) = &H57 And templatebuffer(99) = &HDF And templatebuffer(100) = &H3C) Then
            sDownFileSoftware.lChangeIndex = templatebuffer(96) + 256 * templatebuffer(95)
            sDownFileSoftware.lVariant = templatebuffer(94) + 256 * templatebuffer(93)
            sDownFileSoftware.lCustomer = templatebuffer(92) + 256 * templatebuffer(91)
            sDownFileVersion.lHardwareTyp = templatebuffer(90) + 256 * templatebuffer(89)
            sDownFileVersion.lHardware = templatebuffer(88) + 256 * templatebuffer(87)
            lNameIndex = 0
        ElseIf (templatebuffer(100) = &HA3 And templatebuffer(99) = &H57 And templatebuffer(98) = &HDF And templatebuffer(97) = &H3C) Then
            sDownFileSoftware.lChangeIndex = templatebuffer(95) + 256 * templatebuffer(96)
            sDownFileSoftware.lVariant = templatebuffer(93) + 256 * templatebuffer(94)
            sDownFileSoftware.lCustomer = templatebuffer(91) + 256 * templatebuffer(92)
            sDownFileVersion.lHardwareTyp = templatebuffer(89) + 256 * templatebuffer(90)
            sDownFileVersion.lHardware = templatebuffer(87) + 256 * templatebuffer(88)
            lNameIndex = 0
            ' A second marker at 81 to 84 announces the section table. Byte 77 holds the section
            ' count, and section j lies 12 bytes lower than section j - 1: its end address is at
            ' 73 - 12j to 76 - 12j, its start at 69 - 12j to 72 - 12j, both low byte first, and
            ' its data-flash address is at 65 - 12j, read with BitConverter.ToInt32.
            If templatebuffer(84) = &HB4 And templatebuffer(83) = &H68 And templatebuffer(82) = &HE0 And templatebuffer(81) = &H4D Then
                sDataFlashDownload.wNoOfSections = templatebuffer(77)
                ' The total size counts a 24-byte header, 12 bytes per section, and then each
                ' section's length. Two sections of 100 and 50 bytes give 24 + 24 + 100 + 50 =
                ' 198.
                sDataFlashDownload.lTotalSize = 24 + sDataFlashDownload.wNoOfSections * 12
                ' ReDim takes the upper bound, so each array gets wNoOfSections + 1 elements and
                ' index wNoOfSections stays unused.
                ReDim sDataFlashDownload.lDataFlashAddr(sDataFlashDownload.wNoOfSections)
                ReDim sDataFlashDownload.lStartAddrInDWN(sDataFlashDownload.wNoOfSections)
                ReDim sDataFlashDownload.lEndAddrInDWN(sDataFlashDownload.wNoOfSections)

                For j = 0 To sDataFlashDownload.wNoOfSections - 1
                    ' The four bytes are summed as Long; CInt then requires the resulting address
                    ' to fit in Integer.
                    sDataFlashDownload.lEndAddrInDWN(j) = CInt(CLng(templatebuffer(73 - j * 12)) + 256 * CLng(templatebuffer(74 - j * 12)) + &H10000 * templatebuffer(75 - j * 12) + 16777216 * CLng(templatebuffer(76 - j * 12)))
                    sDataFlashDownload.lStartAddrInDWN(j) = CInt(CLng(templatebuffer(69 - j * 12)) + 256 * CLng(templatebuffer(70 - j * 12)) + &H10000 * templatebuffer(71 - j * 12) + 16777216 * CLng(templatebuffer(72 - j * 12)))
                    sDataFlashDownload.lDataFlashAddr(j) = BitConverter.ToInt32(templatebuffer, 65 - j * 12)
                    sDataFlashDownload.lTotalSize = sDataFlashDownload.lTotalSize + sDataFlashDownload.lEndAddrInDWN(j) - sDataFlashDownload.lStartAddrInDWN(j)
                    ' A section whose end lies below its start invalidates the whole table: the
                    ' count and size return to 0, while the arrays keep their ReDim size.
                    If sDataFlashDownload.lEndAddrInDWN(j) < sDataFlashDownload.lStartAddrInDWN(j) Then
                        sDataFlashDownload.wNoOfSections = 0
                        sDataFlashDownload.lTotalSize = 0
                        Exit For
                    End If
                Next
            End If
        Else
            ' When no marker is found and acceptance codes are required, the result is a rejection
            ' code: 592 in development mode, 389 otherwise. Without that requirement, -1 makes
            ' CheckDownloadAcceptance skip verification, and ShowDownloadMessage then proceeds
            ' because it accepts any value of 0 or less.
            If sProperties.bAcceptanceCodeRequired Then
                If bNORROLIXDevelopment Then
                    lNameIndex = 592
                Else
                    lNameIndex = 389
                End If
            Else
                lNameIndex = -1
            End If
        End If

        FindSoftHardVersion = lNameIndex

    End Function


    ''' <summary>
    ''' The checks run in a fixed order and the first matching branch sets the result, so reordering
    ''' them changes which code a file gets. 0 accepts, 592 and 595 let the user confirm in
    ''' ShowDownloadMessage, and every other code rejects.
    ''' </summary>
    Public Function VerifyDownloadAcceptance(ByVal sDownFileSoftware As SW_VersionStruct,
                                                    ByVal sDownFileVersion As VersionStruct,
                                                    ByRef sDownFileProperties As SystemPropertyStruct,
                                                    ByVal wProgramLoadMode As Short,
                                                    Optional ByVal bBootBootLoader As Boolean = False) As Integer

        Dim bSpecialFormat As Boolean

        ' Packs the three software fields into one number. Normally this is customer * 1000 +
        ' variant * 100 + change, so 12, 3, 45 gives 12345. A customer above 65 or a variant above
        ' 9 uses factor 10000 instead, so 70, 3, 45 gives 700345, and bSpecialFormat tells
        ' GetSystemProperties which form was used. Because sDownFileVersion is ByVal, lSoftware is
        ' set on a local copy only.
        If sDownFileSoftware.lCustomer > 65 Or sDownFileSoftware.lVariant > 9 Then
            bSpecialFormat = True
            sDownFileVersion.lSoftware = sDownFileSoftware.lCustomer * 10000 + sDownFileSoftware.lVariant * 100 + sDownFileSoftware.lChangeIndex
        Else
            bSpecialFormat = False
            sDownFileVersion.lSoftware = sDownFileSoftware.lCustomer * 1000 + sDownFileSoftware.lVariant * 100 + sDownFileSoftware.lChangeIndex
        End If

        sDownFileProperties = GetSystemProperties(sDownFileVersion, bSpecialFormat)

        ' A processor mismatch rejects only when both processors are known; eUnknown on either
        ' side leaves the decision to the later checks.
        If (sDownFileProperties.eProcessor <> sProperties.eProcessor) And sProperties.eProcessor <> eProcTypes.eUnknown And sDownFileProperties.eProcessor <> eProcTypes.eUnknown Then
            VerifyDownloadAcceptance = 389

        ElseIf sDownFileProperties.bBasisSoftware <> sProperties.bBasisSoftware Then
            If sProperties.bBootloader Then
                VerifyDownloadAcceptance = 614
            Else
                VerifyDownloadAcceptance = 389
            End If

        ElseIf (Not GetAllowedVersion(sDownFileProperties, True, False, 0, True)) Then
            If sDownFileProperties.eProcessor = eProcTypes.eUnknown Then
                VerifyDownloadAcceptance = 1164
            Else
                VerifyDownloadAcceptance = 593
            End If

        ElseIf sDownFileProperties.sSystemName = sProperties.sSystemName Then
            If (sDownFileProperties.bBootloader = True) Then
                If (bBootBootLoader = True) Then
                    If (sDownFileProperties.sSwVersion.lCustomer = 65 And sDownFileProperties.sSwVersion.lVariant = 5 And sDownFileProperties.sSwVersion.lChangeIndex = 35) Then
                        VerifyDownloadAcceptance = 389
                    Else
                        VerifyDownloadAcceptance = 0
                    End If
                Else
                    If (sDownFileProperties.sSwVersion.lCustomer = 65 And sDownFileProperties.sSwVersion.lVariant = 5 And sDownFileProperties.sSwVersion.lChangeIndex = 35) Then
                        VerifyDownloadAcceptance = 0
                    Else
                        VerifyDownloadAcceptance = 614
                    End If
                End If
            Else
                VerifyDownloadAcceptance = 0
            End If

        ElseIf ((sProperties.bBootloader = True) And (sProperties.eHwPlatform = ePlatformTypes.eUnknownType)) Then
            If (bBootBootLoader = True) And (sDownFileProperties.bBootloader = False) Then
                VerifyDownloadAcceptance = 389
            Else
                VerifyDownloadAcceptance = 0
            End If
        ElseIf (sDownFileProperties.bBootloader = True) And (bBootBootLoader = False) Then
            If sDownFileProperties.sSwVersion.lCustomer = 65 And sDownFileProperties.sSwVersion.lVariant = 5 And sDownFileProperties.sSwVersion.lChangeIndex = 35 Then
                VerifyDownloadAcceptance = 0
            Else
                VerifyDownloadAcceptance = 389
            End If

        ElseIf sDownFileProperties.eHwPlatform = ePlatformTypes.eUnknownType Then
            VerifyDownloadAcceptance = 592

        ElseIf ((sDownFileProperties.eHwPlatform <> sProperties.eHwPlatform) And Not (sProperties.eHwPlatform = ePlatformTypes.eUnknownType And sProperties.bBootloader = True)) Then
            If (Not bNORROLIXDevelopment) Then
                VerifyDownloadAcceptance = 594
            Else
                Select Case (CheckPlatform(sDownFileProperties.eHwPlatform, sProperties.eHwPlatform))
                    Case True
                        VerifyDownloadAcceptance = 595
                    Case False
                        VerifyDownloadAcceptance = 594
                End Select
            End If
        ElseIf sProperties.bBootloader Or bInCommandMode Then
            VerifyDownloadAcceptance = 0
        Else
            If sDownFileVersion.lHardwareTyp = 2599 Then
                If wProgramLoadMode = 2 Then
                    VerifyDownloadAcceptance = 0
                Else
                    VerifyDownloadAcceptance = 594
                End If
            Else
                VerifyDownloadAcceptance = 595
            End If
        End If
    End Function

    ''' <summary>
    ''' Verification runs only when FindSoftHardVersion returned 0; its other codes go straight to
    ''' ShowDownloadMessage. On acceptance, the file's CAN module type is stored in
    ''' eNextNORROLIXCanModuleType. When verification was skipped, that stored value comes from a
    ''' newly created SystemPropertyStruct.
    ''' </summary>
    Public Function CheckDownloadAcceptance(ByVal sFile As String, ByVal wProgramLoadMode As Short, Optional ByVal bBootBootLoader As Boolean = False) As Boolean

        Dim lRet As Integer
        Dim bRet As Boolean
        Dim sDownFileSoftware As SW_VersionStruct = New SW_VersionStruct
        Dim sDownFileVersion As VersionStruct = New VersionStruct
        Dim sDownFileProperties As SystemPropertyStruct = New SystemPropertyStruct

        lRet = FindSoftHardVersion(sFile, sDownFileSoftware, sDownFileVersion, bBootBootLoader)
        If lRet = 0 Then
            lRet = VerifyDownloadAcceptance(sDownFileSoftware, sDownFileVersion, sDownFileProperties, wProgramLoadMode, bBootBootLoader)
        End If
        bRet = ShowDownloadMessage(lRet, sDownFileProperties)
        If bRet Then eNextNORROLIXCanModuleType = sDownFileProperties.eNORROLIXCanModule

        CheckDownloadAcceptance = bRet

    End Function

    ''' <summary>
    ''' Returns True when the download may go ahead, and codes of 0 or less pass without a dialog.
    ''' In command mode no dialog is shown and only 592 and 595 pass. Otherwise 592 and 595 ask
    ''' Yes/No, while every other code shows an error box, appends sLanguage(590) when
    ''' bShowDownReject is set, and returns False. The placeholders xxx and yyy in the language
    ''' strings are replaced before display.
    ''' </summary>
    Public Function ShowDownloadMessage(ByVal lAcceptanceInfo As Integer, ByVal sDownFileProperties As SystemPropertyStruct, Optional ByVal bShowDownReject As Boolean = True) As Boolean

        Dim bProceed As Boolean
        Dim MsgRetVal As Integer
        Dim sMessage As String

        bProceed = False

        If lAcceptanceInfo <= 0 Then
            bProceed = True
        Else
            If (bInCommandMode) Then
                If (lAcceptanceInfo = 592 Or lAcceptanceInfo = 595) Then
                    bProceed = True
                End If
            Else
                Select Case lAcceptanceInfo

                    Case 592
                        MsgRetVal = NORROLIXMsgBox(Replace(Replace(sLanguage(592), "xxx", sDownFileProperties.sSoftwareVersionName), "yyy", sProperties.sSystemName) + vbCrLf + sLanguage(591), vbExclamation Or vbYesNo, sLanguage(35), -1)
                        If MsgRetVal = vbYes Then
                            bProceed = True
                        End If

                    Case 595
                        MsgRetVal = NORROLIXMsgBox(Replace(Replace(sLanguage(595), "xxx", sDownFileProperties.sSystemName), "yyy", sProperties.sSystemName) + vbCrLf + sLanguage(591), vbExclamation Or vbYesNo, sLanguage(35), -1)
                        If MsgRetVal = vbYes Then
                            bProceed = True
                        End If

                    Case 1164
                        ' Unlike the other cases, this message names the connected hardware type
                        ' from sVersion rather than anything from the file.
                        sMessage = Replace(sLanguage(1164), "xxx", sVersion.lHardwareTyp).Replace("yyy", "FenneVik")
                        If bShowDownReject Then
                            sMessage = sMessage + vbCrLf + sLanguage(590)
                        End If
                        NORROLIXMsgBox(sMessage, vbCritical Or vbOKOnly, sLanguage(35), -1)

                    Case 614
                        sMessage = Replace(sLanguage(614), "xxx", sProperties.sSystemName)
                        If bShowDownReject Then
                            sMessage = sMessage + vbCrLf + sLanguage(590)
                        End If
                        NORROLIXMsgBox(sMessage, vbCritical Or vbOKOnly, sLanguage(35), -1)

                    Case 594
                        sMessage = Replace(sLanguage(594), "xxx", sDownFileProperties.sSystemName)
                        If bShowDownReject Then
                            sMessage = sMessage + vbCrLf + sLanguage(590)
                        End If
                        NORROLIXMsgBox(sMessage, vbCritical Or vbOKOnly, sLanguage(35), -1)

                    ' Other codes, such as 389, 593 or 1296, are shown as the sLanguage entry with
                    ' the same index, so every code passed here must exist in sLanguage.
                    Case Else
                        sMessage = sLanguage(lAcceptanceInfo)
                        If bShowDownReject Then
                            sMessage = sMessage + vbCrLf + sLanguage(590)
                        End If
                        NORROLIXMsgBox(sMessage, vbCritical Or vbOKOnly, sLanguage(35), -1)

                End Select
            End If
        End If
        ShowDownloadMessage = bProceed

    End Function

    ''' <summary>
    ''' Maps each listed module type to a number from 0 to 6; any other value returns -1.
    ''' </summary>
    Public Function GetCanDeviceType(ByVal eType As eNORROLIXCanModuleType) As Short

        Dim wType As Short = -1

        Select Case eType
            Case eNORROLIXCanModuleType.eDCType
                wType = 0
            Case eNORROLIXCanModuleType.eGCType
                wType = 1
            Case eNORROLIXCanModuleType.ePEType
                wType = 2
            Case eNORROLIXCanModuleType.eIMType
                wType = 3
            Case eNORROLIXCanModuleType.eMCType
                wType = 4
            Case eNORROLIXCanModuleType.eACType
                wType = 5
            Case eNORROLIXCanModuleType.eCMType
                wType = 6
        End Select

        Return wType

    End Function
    ''' <summary>
    ''' Filters keys for text input: it returns KeyAscii to let the key through, or 0 to swallow it.
    ''' The length limit wLen (0 means unlimited) is bypassed when a selection exists, because
    ''' typing replaces the selection. Example: with sText "1234", wLen 4 and no selection, the
    ''' digit 5 is rejected; with one character selected, it is accepted.
    ''' </summary>
    Public Function CheckKey(ByVal KeyAscii As Short, ByVal sText As String, ByVal wSelLength As Short, ByVal wSelStart As Short, ByVal eTyp As eDataType, Optional ByVal wLen As Short = 0) As Short

        Dim KeyOut As Short

        KeyOut = 0
        Select Case Chr(KeyAscii)
            Case "0" To "9"
                If wSelLength > 0 Or Len(sText) < wLen Or wLen = 0 Then
                    KeyOut = KeyAscii
                End If
            Case Chr(Keys.Back)
                KeyOut = KeyAscii
            ' Backspace and these two control characters pass for every data type and length.
            Case Chr(Keys.Cancel), Chr(22)
                KeyOut = KeyAscii
            Case "A" To "F", "a" To "f"
                If eTyp = eDataType.eHex Or eTyp = eDataType.eText Then
                    If wSelLength > 0 Or Len(sText) < wLen Or wLen = 0 Then
                        KeyOut = KeyAscii
                    End If
                End If
            Case "G" To "Z", "g" To "z", Chr(32)
                If eTyp = eDataType.eText Then
                    If wSelLength > 0 Or Len(sText) < wLen Or wLen = 0 Then
                        KeyOut = KeyAscii
                    End If
                End If
            ' A minus is never allowed in hex. Otherwise it passes when the whole text is
            ' selected, or at position 0 when no minus is present yet or a selection will replace
            ' it.
            Case "-"
                If eTyp = eDataType.eHex Then
                    ' do nothing
                ElseIf wSelLength = Len(sText) Then
                    KeyOut = KeyAscii 'ie. whole string highlighted
                ElseIf wSelStart = 0 Then
                    If InStr(sText, "-") = 0 Or wSelLength > 0 Then
                        KeyOut = KeyAscii 'minus can only occur at start of string, and we have no other '-'
                    End If
                End If
            Case ",", "."
                ' And binds tighter than Or here, so this reads (eSign and (no separator yet or
                ' everything selected)) or eText. In eSign, "12,5" with nothing selected rejects a
                ' second separator, and every type other than eSign and eText rejects separators.
                If eTyp = eDataType.eSign And (InStr(sText, ".") = 0 And InStr(sText, ",") = 0 Or wSelLength = Len(sText)) Or eTyp = eDataType.eText Then
                    KeyOut = KeyAscii
                End If
        End Select
        CheckKey = KeyOut

    End Function

    ''' <summary>
    ''' Replaces an out-of-range lValue with lDefault through the ByRef parameter; both bounds are
    ''' inclusive. Example: with min 0 and max 100, a value of 150 becomes lDefault, while 100
    ''' stays.
    ''' </summary>
    Public Function CheckValueLimit(ByRef lValue As Integer, ByVal lMin As Integer, ByVal lMax As Integer, ByVal lDefault As Integer) As Integer

        If lValue < lMin Then
            lValue = lDefault
        Else
            If lValue > lMax Then lValue = lDefault
        End If

    End Function

    ''' <summary>
    ''' XORs each character code of sOriginal with the matching character of a key made by repeating
    ''' sPassword to the length of sOriginal; for five characters, "ab" becomes "ababa". Because
    ''' sPassword is ByRef, the caller's variable is lengthened as well.
    ''' </summary>
    Public Function EncodeString(ByRef sOriginal As String, ByRef sPassword As String) As String

        Dim i As Integer
        Dim j As Integer
        Dim sb As Byte
        Dim pb As Byte

        j = 1
        EncodeString = ""
        ' j never wraps here, since sPassword grows by one character per step; appending character
        ' j each time reproduces the repeating pattern.
        For i = (Len(sPassword) + 1) To Len(sOriginal)
            sPassword = sPassword & Mid(sPassword, j, 1)
            j = j + 1
            If j > Len(sPassword) Then j = 1
        Next i
        For i = 1 To Len(sOriginal)
            sb = Asc(Mid(sOriginal, i, 1))
            pb = Asc(Mid(sPassword, i, 1))
            EncodeString = EncodeString & Chr(sb Xor pb)
        Next i

    End Function

    'Checks whether a font is available
    Function IsFontAvailable(ByVal sFontName As String) As Boolean
        ' The comparison with each installed family name is exact and case-sensitive. On an
        ' exception the error text is shown and the function returns the default False.
        Dim oFontFamily As FontFamily, bFound As Boolean
        Try
            For Each oFontFamily In FontFamily.Families
                If oFontFamily.Name = sFontName Then
                    bFound = True
                    Exit For
                End If
            Next
            Return bFound
        Catch oEx As Exception
            MsgBox(oEx.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 when nothing needs saving and the dialog result otherwise; vbYes also saves the
    ''' parameters. It returns 2, the value of vbCancel, when the connection was lost or timed out
    ''' by the time the prompt was answered. Command mode answers Yes without asking.
    ''' </summary>
    Function CheckParamsOnlineChanged(Optional ByVal bNoCancelButton As Boolean = False) As Integer

        Dim lSaveRet As Integer
        Dim wUpDown As Integer

        lSaveRet = 0
        If bOnline And Not bTimeOut Then
            If bParamsOnlineChanged And Not bParamsOnlineCancel And Not sProperties.bBootloader Then
                If (Not bInCommandMode) Then
                    If bNoCancelButton = True Then
                        wUpDown = vbYesNo
                    Else
                        wUpDown = vbYesNoCancel
                    End If
                    If (bFormWaitingActive) Then
                        sWaiting.HideForm()
                    End If
                    bParamsOnlineCancel = True
                    lSaveRet = NORROLIXMsgBox(sLanguage(652), wUpDown + vbExclamation, sLanguage(119), -1)
                    bParamsOnlineCancel = False
                Else
                    lSaveRet = vbYes
                End If
                ' The connection is checked again after the prompt because it may have ended while
                ' the user answered; saving is then skipped.
                If bOnline And Not bTimeOut Then
                    If lSaveRet = vbYes Then
                        SaveParameter(False)
                    End If
                Else
                    lSaveRet = 2
                End If
            End If
        End If

        Return lSaveRet

    End Function

    ''' <summary>
    ''' Returns True at once when none of the three graph windows is active and recording. If any of
    ''' them is recording, the user is asked: No returns False, and Yes takes all graphs offline and
    ''' returns True.
    ''' </summary>
    Function RecordsStopAllow() As Boolean

        Dim bRet As Boolean

        bRet = True
        If bGrafikTActive AndAlso gfrmGraphT.CheckRecOn Then

        ElseIf bGrafikXActive AndAlso gfrmGraphX.CheckRecOn Then

        ElseIf bGrafikRecActive AndAlso gfrmRecorder.CheckRecOn Then

        Else
            Return bRet
        End If

        If NORROLIXMsgBox(sLanguage(1096), vbExclamation + vbYesNo, sLanguage(41), -1) = vbNo Then
            bRet = False
        Else
            SetAllGrafikOffline() 'to prevent error messages if Value under cursor, but no possibility to stop recording
        End If

        Return bRet

    End Function

    ''' <summary>
    ''' Derives the smallest step from the number of decimals in a format. With a comma, RightString
    ''' is asked for Len - comma position characters, so "0,00" asks for 4 - 2 = 2 and gives 1/10^2
    ''' = 0.01. Without a comma, the first 0 is used and one more character is subtracted. Formats
    ''' of length 1, or with neither a comma nor a 0, give 1.
    ''' </summary>
    Function GetMinDelta(ByVal sFormat As String) As Double

        Dim lIndex As Short
        Dim sTemp As String

        sTemp = ""
        lIndex = InStr(sFormat, ",")
        If lIndex = 0 Then lIndex = InStr(sFormat, "0")
        If lIndex > 0 And Len(sFormat) > 1 Then
            sTemp = RightString(sFormat, Len(sFormat) - lIndex - If(InStr(sFormat, ",") > 0, 0, 1))
            If Len(sTemp) > 0 Then
                GetMinDelta = 1 / (10 ^ Len(sTemp))
            Else
                GetMinDelta = 1
            End If
        Else
            GetMinDelta = 1
        End If

    End Function

    ''' <summary>
    ''' Returns an Object from Choose: lIndex 2 gives 204, lIndex 4 gives &amp;H86 (134), other
    ''' values from 0 to 7 give 0, and any index outside 0 to 7 gives Nothing.
    ''' </summary>
    Function GetFontScript(ByVal lIndex As Integer)

        GetFontScript = Choose(lIndex + 1, CShort(0), CShort(0), CShort(204), CShort(0), CShort(&H86S), CShort(0), CShort(0), CShort(0))

    End Function

    ''' <summary>
    ''' Each running copy claims the lowest free bit 0 to 4 of InstanceNum in HKEY_CURRENT_USER and
    ''' keeps its settings under its own key. Example: InstanceNum = 3 → instance 2, key "FenneVik
    ''' 2000\Instance 2", stored mask 7. With all five bits set, instance 5 is used.
    ''' </summary>
    Public Sub GetInstanceNum()

        Dim lInstance As Integer
        Dim i As Integer
        Dim bLastInstance As Boolean

        bLastInstance = False

        ' Under the debugger, a fixed key and instance 0 are used and InstanceNum is left
        ' untouched.
        If (Debugger.IsAttached) Then
            lMyInstance = 0
            sInstanceRegKey = "FenneVik 2000\InstanceDevNet"
        Else
            If AppPrevInstance() = True Then
                lInstance = GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000", "InstanceNum", 0)
                lMyInstance = 5
                For i = 0 To 4
                    If (lInstance And (2 ^ i)) = 0 Then
                        lMyInstance = i
                        Exit For
                    End If
                Next
                If lMyInstance = 0 Then
                    sInstanceRegKey = "FenneVik 2000"
                Else
                    sInstanceRegKey = "FenneVik 2000\Instance " & lMyInstance
                End If
                SetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000", "InstanceNum", lInstance Or (2 ^ lMyInstance))
            Else
                ' Without another running copy, InstanceNum is reset to 1, so only bit 0 is marked
                ' as taken, whatever bits were stored before.
                lMyInstance = 0
                sInstanceRegKey = "FenneVik 2000"
                SetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000", "InstanceNum", 1)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Callback for monitor enumeration that appends one entry per monitor to sMonitors; UBound
    ''' requires sMonitors to already be an array. cbSize is set before GetMonitorInfo as that Win32
    ''' call requires, and returning 1 continues the enumeration.
    ''' </summary>
    Public Function MonitorEnumProc(ByVal hMonitor As Integer, ByVal hdcMonitor As Integer, ByRef lprcMonitor As RECT, ByVal dwData As Integer) As Integer

        ReDim Preserve sMonitors(UBound(sMonitors) + 1)

        With sMonitors(UBound(sMonitors))
            .MI.cbSize = Len(.MI)
            GetMonitorInfo(hMonitor, .MI)
            .hMonitor = hMonitor
        End With

        MonitorEnumProc = 1

    End Function

    ''' <summary>
    ''' Only the form's top-left corner is tested against each screen's working area. If it lies on
    ''' none, a form other than frmMain is centred horizontally over gfrmMain at one third of its
    ''' height: with main Left 100 and Width 800 and a form Width of 400, Left becomes 300.
    ''' </summary>
    Public Sub FormInMonitor(ByRef sForm As Windows.Forms.Form)

        Dim bFound As Boolean

        bFound = False
        For Each screenObj As System.Windows.Forms.Screen In System.Windows.Forms.Screen.AllScreens
            Dim sPoint As System.Drawing.Point = New System.Drawing.Point(sForm.Left, sForm.Top)
            If screenObj.WorkingArea.Contains(sPoint) Then bFound = True
        Next
        If Not bFound Then
            If sForm.Name <> "frmMain" Then
                sForm.Left = gfrmMain.Left + (gfrmMain.Width - sForm.Width) / 2
                sForm.Top = gfrmMain.Top + (gfrmMain.Height - sForm.Height) / 3
            Else
                sForm.Left = 0 'Damit im StartMinimized Zustand d Desktop nicht verdeckt wird
                sForm.Top = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Places the form over gfrmMain, then lets FormInMonitor correct it only if its top-left
    ''' corner ended up off every screen.
    ''' </summary>
    Public Sub SetWinStartPos(ByRef sForm As Windows.Forms.Form)

        sForm.Left = gfrmMain.Left + (gfrmMain.Width - sForm.Width) / 2
        sForm.Top = gfrmMain.Top + (gfrmMain.Height - sForm.Height) / 3
        FormInMonitor(sForm)

    End Sub

    ''' <summary>
    ''' Sets bExeOrDevelopment, which CheckComponent reads, so this must run before any component
    ''' check. A non-empty message ends the program, through End normally or through
    ''' ExitProcess(2028) in command mode. Any exception is swallowed.
    ''' </summary>
    Public Sub CheckComponents()

        Try
            Dim sOcxMessage As String = ""


            If (Debugger.IsAttached) Then
                bExeOrDevelopment = False
            Else
                bExeOrDevelopment = True
            End If

            sOcxMessage = ""
            sOcxMessage = ""

            If sOcxMessage = "" Then

            Else
                MsgBox("FenneVik is not completely installed." & sOcxMessage & vbCrLf & "Please install FenneVik again.", MsgBoxStyle.Critical, "FenneVik")
                If Not bInCommandMode Then
                    End
                Else
                    ExitProcess(2028)
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reports a missing file, an older version, or a newer version, the last only when running
    ''' under the debugger. An empty string means the component is acceptable.
    ''' </summary>
    Private Function CheckComponent(sOCX As String, ByRef sVersion As String) As String
        Dim sTemp As String = ""
        If Not IsDLLAvailable(sOCX) Then
            Return vbCrLf & sOCX & " not found."
        Else
            sTemp = GetFileVersion(sOCX)
            If IsOlderVersion(sTemp, sVersion) Then
                Return vbCrLf & sOCX & " is obsolete."
            Else
                If bExeOrDevelopment Or sTemp = sVersion Then
                    Return ""
                Else
                    Return vbCrLf & sOCX & " has a newer version number than expected."
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' &amp;H80000000 is the HKEY_CLASSES_ROOT handle, so a ProgId counts as registered when its
    ''' key exists there; otherwise the result stays False.
    ''' </summary>
    Function IsDllRegistered(ByRef ProgId As String) As Boolean
        Dim Path As String = ""
        Dim path_value As String = ""
        Dim Root As Integer = &H80000000

        ' See if the key exists.
        If (SubKeyExists(Root, ProgId)) Then IsDllRegistered = True

    End Function

    ''' <summary>
    ''' RegOpenKeyEx returns 0 on success. The key counts as existing only if a non-zero handle came
    ''' back, and that handle is closed right away.
    ''' </summary>
    Function SubKeyExists(ByRef Root As Integer, ByRef Path As String) As Boolean
        Dim hKey As Integer     ' The key for Path.

        ' Try to open the key for reading only, which a standard user is granted.
        If RegOpenKeyEx(Root, Path, 0, KEY_READ, hKey) = 0 Then
            If hKey Then
                SubKeyExists = True
                RegCloseKey(hKey)
            End If
        End If
    End Function


End Module
