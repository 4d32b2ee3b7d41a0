Option Strict Off
Option Explicit On

''' <summary>
''' Detects a HASP or Hardlock dongle, reads its 128-byte license image into bDongleInfo and exposes
''' typed getters over that image. The image is cached in the current user's registry so it survives
''' a missing dongle. Call InitDongle first because it creates HASP_KEY, then GetDongleInfo, which
''' chooses the backend. The getters only read bDongleInfo, while the date setters also write back
''' to the dongle.
''' </summary>
Module Hardlock

#Region "Hauptmodul für die Zugriff auf den Hardlock"
    ''' <summary>
    ''' Set by GetDongleInfo when bDongleInfo holds a block that passed its hash check, either from
    ''' the dongle or from the registry. It is also set for the synthetic bNoDongle block.
    ''' </summary>
    Public bDongleInfoAvailable As Boolean
    ''' <summary>
    ''' Set when the block's expiry date counts. ReadDongleData sets it for rejected blocks, and
    ''' GetDongleInfo sets it for type 2 and 3 blocks with a real expiry. DongleUpdate applies
    ''' [Timeout] entries only while it is set.
    ''' </summary>
    Public bTimeLimitedVersion As Boolean
    ''' <summary>
    ''' Set by GetDongleInfo when a dongle answered but its data could not be read or failed
    ''' CheckDongleInfo.
    ''' </summary>
    Public bUnknownDongleType As Boolean

    ' API's
    ' Für HL und für HASP
    Private Declare Function HL_LOGIN Lib "HLVDD.DLL" (ByVal Modad As Short, ByVal remote As Short, ByVal id1() As Byte, ByVal id2() As Byte) As Short
    Private Declare Function HL_LOGOUT Lib "HLVDD.DLL" () As Short
    Private Declare Function HL_ABORT Lib "HLVDD.DLL" () As Short   'Abbruch der Kommunikation
    Private Declare Function HL_ACCINF Lib "HLVDD.DLL" () As Short
    Private Declare Function HL_PORTINF Lib "HLVDD.DLL" () As Short
    Private Declare Function HL_AVAIL Lib "HLVDD.DLL" () As Short
    Private Declare Function HL_READ Lib "HLVDD.DLL" (ByVal regis As Short, ByRef value As Short) As Short  'Ein EEPROM-Register lesen
    Private Declare Function HL_READBL Lib "HLVDD.DLL" (ByVal EEprom() As Byte) As Short    'Lesen des Dongle-EEPROMs
    Private Declare Function HL_WRITE Lib "HLVDD.DLL" (ByVal regis As Short, ByVal wert As Short) As Short   'Ein EEPROM-Register programmieren
    Private Declare Function HL_WRITEBL Lib "HLVDD.DLL" (ByVal EEprom() As Byte) As Short  'Programmieren des Dongle-EEPROMs
    Private Declare Function HL_CODE Lib "HLVDD.DLL" (ByVal dptr() As Byte, ByVal blcnt As Integer) As Short 'Verschlüsselung
    Private Declare Function HL_MAXUSER Lib "HLVDD.DLL" () As Short
    Private Declare Function HL_MEMINF Lib "HLVDD.DLL" () As Short  'Mit diesem Aufruf kann geprüft werden, ob die Information eingelesen werden
    Private Declare Function HL_USERINF Lib "HLVDD.DLL" () As Short
    Private Declare Function HL_VERSION Lib "HLVDD.DLL" () As Short 'Die Version der VDD liefern
    Private Declare Function HL_HLSVERS Lib "HLVDD.DLL" () As Short 'Die Hardlock-Version liefern
    Private Declare Function HL_READID Lib "HLVDD.DLL" (ByRef IDLow As Short, ByRef IDHigh As Short) As Short   'Die ID des gefundenen Dongles einlesen
    Private Declare Function HL_ERRMSGB Lib "HLVDD.DLL" (ByVal num As Short, ByVal options As Short, ByVal Buf() As Byte, ByVal BufLen As Short) As Short   'Auslesen der Fehlermeldunge

    ''' <summary>
    ''' Of these access-mode constants, only LOCAL_DEVICE is used, as the remote argument of
    ''' HL_LOGIN.
    ''' </summary>
    Private Const LOCAL_DEVICE As Short = 1
    Private Const NET_DEVICE As Short = 2
    Private Const DONT_CARE As Short = 3
    Private Const FORCE_RUS As Short = 1
    Private Const FORCE_ALF_CREATE As Short = 1

    ' Error Codes
    Private Const STATUS_OK As Short = 0                     ' VDD Call O.K.
    ''' <summary>
    ''' The status checks in this module compare against the literal 0 and do not use these named
    ''' codes.
    ''' </summary>
    Private Const NOT_INIT As Short = 1                      ' VDD was not initialized
    Private Const ALREADY_INIT As Short = 2                  ' VDD was already initialized
    Private Const UNKNOWN_DONGLE As Short = 3                ' HW-Key not installed
    Private Const UNKNOWN_FUNCTION As Short = 4              ' Unknown function code
    Private Const HLS_FULL As Short = 6                      ' HLS is full
    Private Const NO_DONGLE As Short = 7                     ' no unprogrammed HW-Key found
    Private Const NETWORK_ERROR As Short = 8                 ' Network error
    Private Const NO_ACCESS As Short = 9                     ' Access denied
    Private Const INVALID_PARAM As Short = 10                ' Invalid parameters
    Private Const VERSION_MISMATCH As Short = 11             ' VDD-Hdwr-Version mismatch
    Private Const DOS_ALLOC_ERROR As Short = 12              ' Not enough DOS-RAM
    Private Const CANNOT_OPEN_DRIVER As Short = 14           ' Cannot open Memory Mgr Drivr
    Private Const INVALID_ENV As Short = 15                  ' Invalid environment
    Private Const DYNALINK_FAILED As Short = 16              ' Dynalink Failed
    Private Const INVALID_LIC As Short = 17                  ' Lic-File existing but wrong
    Private Const NO_LICENSE As Short = 18                   ' No Lic-File present
    Private Const PORT_BUSY As Short = 19                    ' Dongle Port already in use
    Private Const RUS_NO_DEVICE As Short = 20
    Private Const RUS_INVALID_LIC As Short = 21
    Private Const RUS_SYNC_ERR As Short = 22
    Private Const NOT_IMPLEMENTED As Short = 23              ' Not Implemented
    Private Const BUFFER_TOO_SMALL As Short = 24             ' Id-Buffer Size zu klein
    Private Const UNKNOWN_HW_TYPE As Short = 25              ' Unknown Hardware Type
    Private Const RUS_INV_FBPOS As Short = 26                ' Software passt nicht zur Hardware
    Private Const RUS_INVALID_SLOT As Short = 27             ' Slotnummer nicht zulässig
    Private Const RUS_DATE_FAKE As Short = 28                ' Manipuliertes Datum (Time fake)
    Private Const RUS_COUNT_DOWN As Short = 29               ' Count Down nach Ablauf Zeitspanne/Anzahl
    Private Const RUS_INVALID_VK As Short = 30               ' Verification Key nicht zulässig
    Private Const RUS_NO_LIC_FILE As Short = 31              ' Kein Lizenz File gefunden
    Private Const RUS_INV_VBLOCK As Short = 32               ' Verification Key falsch
    Private Const RUS_LIC_FILE_WRITE_ERR As Short = 33       ' Schreiben der Datei Temp-Lizenz nicht erfolgreich
    Private Const RUS_NO_INFO_AVAILABLE As Short = 34        ' Fragliches Slotinfo liegt nicht vor
    Private Const RUS_INFO_PACK_ERR As Short = 35            ' Verpacken der INFO nicht erfolgreich
    Private Const RUS_LIC_WRITE_ERR As Short = 36            ' Lizenz im EEPROM nicht abspeicherbar
    Private Const RUS_DATE_EXPIRED As Short = 37             ' Datum abgelaufen/ temp. Lizenz deinstalliert
    Private Const TS_DETECTED As Short = 38                  ' Terminaldienst-Modus (Fehler in Backup-&-Restore Version)
    Private Const RUS_INVALID_RTB As Short = 39              ' Restore-Time-Block Lizenz-Info wurde vom Anwender manipuliert
    Private Const RUS_RTB_EXPIRED As Short = 40              ' Restore-Time-Based Expired
    Private Const RUS_SERIAL_MISMATCH As Short = 41          ' Die Seriennummer der Software wurde beim Update nicht akzeptiert
    Private Const TOO_MANY_USERS As Short = 256
    Private Const SELECT_DOWN As Short = 257
    Private Const NO_SERIALID As Short = 258
    ''' <summary>
    ''' Module address passed as the first argument to HL_LOGIN in CheckDongleHardlock.
    ''' </summary>
    Private Const HLMODULADR As Short = &H2CDE
    Private Const HLSUBCODE As Short = &H72C1
    Private Const HLUSERMODADR As Short = &H0
    ''' <summary>
    ''' Added to the unsigned 16-bit day counts at offsets 124 and 126 to turn them into OLE
    ''' Automation day numbers, and subtracted again on write. For example, a stored &amp;HFFFF
    ''' gives 65535 + 35045 = 100580.
    ''' </summary>
    Private Const kExpiryDateOffset As Integer = 35045

    ''' <summary>
    ''' Gates the registry fallback in GetDongleInfo that restores the cached image when no dongle
    ''' could be read.
    ''' </summary>
    Private Const kSetDongleInfoToRegistry As Boolean = True

    ''' <summary>
    ''' True when CheckDongleExists found a HASP key and False for the Hardlock path. DongleLogOut,
    ''' CheckDongle and the date setters branch on it, so it is only meaningful after GetDongleInfo
    ''' has run.
    ''' </summary>
    Private bDongleHASPOrHardlock As Boolean
    ''' <summary>
    ''' Created in InitDongle. Every HASP_Login dereferences it, so any HASP access before
    ''' InitDongle fails.
    ''' </summary>
    Private HASP_KEY As Aladdin.HASP.Hasp
    ''' <summary>
    ''' The 128-byte license image. Offset 0 holds the type (0 to 3). Offsets 1 to 10 hold hash,
    ''' identifier and flags. Offset 11 onward holds the per-mode levels, customers and hardware
    ''' ids. Offsets 124 and 126 hold the last start date and the expiry date as 16-bit values. The
    ''' layouts per type are spelled out by InfoStruct and InfoStruct2 below.
    ''' </summary>
    Private bDongleInfo(127) As Byte

    ''' <summary>
    ''' HASP_Login and GetHASPInfo build the vendor code by concatenating part A and part C.
    ''' </summary>
    Private Const sNorrolixVendorCodeStringA As String = "HASP_VENDOR_CODE_PART_A"
    Private Const sNorrolixVendorCodeStringB As String = "HASP_VENDOR_CODE_PART_B"
    Private Const sNorrolixVendorCodeStringC As String = "HASP_VENDOR_CODE_PART_C"
    ''' <summary>
    ''' Key material for CryptAlgo. It is cycled every kCryptLen bytes.
    ''' </summary>
    Private Const sCryptOp As String = "CRYPT_KEY_PLACEHOLDER_0000000000000000000000"
    ''' <summary>
    ''' Key period for CryptAlgo. MakeDongleInfo also uses it as the byte offset 44, so changing it
    ''' moves that write too.
    ''' </summary>
    Private Const kCryptLen As Integer = 44
    ''' <summary>
    ''' Converted once when the module is initialized, so CryptAlgo always uses the same key bytes.
    ''' </summary>
    Private bCryptByte() As Byte = Utility.StringToBytes(sCryptOp, 0)

    ''' <summary>
    ''' Resets the dongle globals, creates the HASP object for the default feature and fills
    ''' bDongleInfo with a generated type 1 block flagged as demo. Any exception is shown in a
    ''' message box and swallowed.
    ''' </summary>
    Public Sub InitDongle()
        Try
            'Instantiate the Aladdin Object
            Dim sInfo As String = ""
            bNoDongle = False
            wDongleAccessMode = 0
            bSecondDongleAccessAvailable = False
            ' Must happen before any HASP_Login, because every HASP helper dereferences HASP_KEY.
            HASP_KEY = New Aladdin.HASP.Hasp(Aladdin.HASP.HaspFeature.Default)

            Dim bFirmWare As Boolean = False
            Dim bDongleRead As Boolean = True
            Dim lAppFlag As Integer
            Dim lID As Integer
            lAppFlag = 4
            lID = 1000
            ' lAppFlag (4) is passed as the level argument, so it lands in the level byte at
            ' offset 11, not in the flags at offset 7. lID 1000 becomes the identifier at offset
            ' 5.
            MakeDongleInfo(lAppFlag, lID, 0, 0)
            bDemoVersion = True

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Ends whichever session the selected backend holds. For Hardlock this is the login that
    ''' CheckDongleHardlock leaves open.
    ''' </summary>
    Public Sub DongleLogOut()
        'Logout of the current dongle selection
        If bDongleHASPOrHardlock Then
            HASP_KEY.Logout()
        Else
            HL_LOGOUT()
        End If
    End Sub

    ''' <summary>
    ''' Reads the image through the selected backend and validates its hash. A block whose level for
    ''' either mode exceeds 7, or whose identifier is 6969, is rejected: its expiry is rewritten on
    ''' the dongle and the version is marked time-limited.
    ''' </summary>
    Private Function ReadDongleData() As Boolean
        Dim iResult As Integer
        If bDongleHASPOrHardlock Then
            ' CInt of a Boolean gives -1 for True and 0 for False, which is why the result is
            ' compared with -1.
            iResult = CInt(ReadDongleDataHasp())
        Else
            iResult = CInt(ReadDongleDataHardlock())
        End If
        If iResult = -1 Then
            ReadDongleData = CheckDongleInfo()
            If ReadDongleData Then
                ' VB's Or does not short-circuit, so all three getters run on the freshly read
                ' block.
                If (GetMaxLevel(0) > 7 Or GetMaxLevel(1) > 7 _
                    Or GetIdentifier() = 6969) Then
                    ReadDongleData = False
                    ' 35046 minus kExpiryDateOffset stores 1 at offset 126 and writes it back
                    ' through SetExpiryDate's backend branch.
                    SetExpiryDate(35046)
                    bTimeLimitedVersion = True
                End If
            End If
        Else
            ReadDongleData = False
        End If
    End Function

    ''' <summary>
    ''' Reads byte 0 first and continues only for type 3, the HASP layout. It then reads all 128
    ''' bytes. Exit Function leaves the default False.
    ''' </summary>
    Private Function ReadDongleDataHasp() As Boolean
        Dim bResult As Boolean = False
        ' ReadHASPMemory returns -1 on success and 0 otherwise, hence the test against 0.
        If ReadHASPMemory(0, 1, bDongleInfo) <> 0 Then
            Dim DongleType As Byte = bDongleInfo(0)
            If DongleType <> 3 Then
                Exit Function
            End If
            If ReadHASPMemory(0, 128, bDongleInfo) <> 0 Then bResult = True
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' Checks that Hardlock memory is available, reads the full EEPROM block into bDongleInfo, then
    ''' runs HL_CODE over it with the same count of 16 that ProgrammDonglePage uses. Only the case
    ''' where all three steps return 0 counts as success.
    ''' </summary>
    Private Function ReadDongleDataHardlock() As Boolean
        Dim lResult As Integer
        Dim sText As String = ""
        ReadDongleDataHardlock = False
        lResult = HL_MEMINF()
        If lResult = 0 Then
            lResult = HL_READBL(bDongleInfo)
            If lResult = 0 Then
                lResult = HL_CODE(bDongleInfo, 16)
                If lResult = 0 Then ReadDongleDataHardlock = True
            End If
        End If
    End Function


    ''' <summary>
    ''' Main entry point. It detects a dongle, reads and validates its block and caches an encoded
    ''' copy in the registry. Without a dongle it restores the cached copy, and when bNoDongle is
    ''' set it builds a synthetic block. Finally it derives bTimeLimitedVersion and
    ''' bSecondDongleAccessAvailable from whatever block ended up in bDongleInfo. The return value
    ''' is True only when a physical dongle was read successfully.
    ''' </summary>
    Public Function GetDongleInfo() As Boolean
        Try
            Dim lCount As Integer
            Dim sText As String = ""
            Dim bBytes() As Byte = Nothing
            GetDongleInfo = False
            bDongleInfoAvailable = False
            bTimeLimitedVersion = False
            bUnknownDongleType = False
            Dim bUnused As Boolean = False
            If CheckDongleExists() Then
                GetDongleInfo = ReadDongleData()
                If GetDongleInfo Then
                    bDongleInfoAvailable = True
                    Dim bReset As Boolean = True
                    ' 258 bytes: PutText fills the first 128 with the encoded image and the rest
                    ' stays zero.
                    ReDim bBytes(257)
                    PutText(bDongleInfo, bBytes, 128)
                    ' The hash is taken over the encoded bytes, which is what the registry reader
                    ' recomputes after decoding the string.
                    lCount = CInt(CalculateHashCode(bBytes, 128))
                    sText = BytesToString(bBytes, 0)
                    ' The UTF-16 array must be at least 516 bytes for indices 512 to 515. That
                    ' holds if sText keeps at least 258 characters.
                    bBytes = System.Text.Encoding.Unicode.GetBytes(sText)
                    ' Stores the hash as byte 512 plus 256 times byte 514, with zeros between.
                    ' This matches the reader, which for a 516-byte value takes UBound 515, minus
                    ' 3 gives 512 and minus 1 gives 514.
                    bBytes(512) = CByte(GetLow(lCount))
                    bBytes(513) = 0
                    bBytes(514) = CByte(GetHigh(lCount))
                    bBytes(515) = 0
                    ' &H80000001 is HKEY_CURRENT_USER. The value is written as binary data.
                    SetRegistryValueB(&H80000001, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "SessionInfo", bBytes)
                Else
                    bUnknownDongleType = True
                End If
            End If

            'EDV 28.08.2020 No Dongle
            If bNoDongle Then
                Dim iAppFlag As Integer = 2
                Dim iID As Integer = 9281
                ' Synthetic block with level 2 and identifier 9281. Because bNoDongle is set,
                ' MakeDongleInfo writes flags 7 instead of 5.
                MakeDongleInfo(iAppFlag, iID, 0, 0)
                bDongleInfoAvailable = True
            Else
                ' Not binds tighter than And, so this reads (Not GetDongleInfo) And
                ' kSetDongleInfoToRegistry.
                If Not GetDongleInfo And kSetDongleInfoToRegistry Then
                    ReDim bBytes(0)
                    bBytes = GetRegistryValue(&H80000001, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "SessionInfo", Nothing)
                    If Not bBytes Is Nothing Then
                        ' Values shorter than 128 bytes are ignored. For the 516-byte layout
                        ' written above, the hash bytes come from indices 512 and 514.
                        If bBytes.Length >= 128 Then
                            lCount = CInt(bBytes(UBound(bBytes) - 3) + 256 * bBytes(UBound(bBytes) - 1))
                            sText = System.Text.Encoding.Unicode.GetString(bBytes)
                            bBytes = StringToBytes(sText, 0)
                            ' The hash is recomputed over the first 128 bytes after converting
                            ' back from UTF-16. On a match, PutText reverses the CryptAlgo
                            ' encoding, since the XOR is its own inverse, and the block is still
                            ' hash-checked by CheckDongleInfo.
                            If lCount = CalculateHashCode(bBytes, 128) Then
                                PutText(bBytes, bDongleInfo, 128)
                                bDongleInfoAvailable = CheckDongleInfo()
                            End If
                        End If
                    End If
                End If
            End If

            ' Closes the session of a dongle that was found but whose data failed, or was never
            ' found. bDongleInfo may still hold registry or synthetic data.
            If Not GetDongleInfo Then DongleLogOut()

            If bDongleInfoAvailable Then
                If bDongleInfo(0) > 1 Then
                    'If HASP is only for cmd - don't show it as a limited version
                    If GetExpiryDate() < 100580 Then
                        bTimeLimitedVersion = True
                    End If
                End If
                ' The level byte is unsigned, so <= 0 means exactly 0. Second access requires a
                ' mode 1 level between 1 and 7.
                If GetMaxLevel(1) <= 0 Or GetMaxLevel(1) > 7 Then
                    bSecondDongleAccessAvailable = False
                Else
                    bSecondDongleAccessAvailable = True
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Tries HASP first and falls back to Hardlock. bDongleHASPOrHardlock is left False whenever
    ''' HASP fails, even if no Hardlock is found either.
    ''' </summary>
    Private Function CheckDongleExists() As Boolean
        If CheckDongleHASP() Then
            bDongleHASPOrHardlock = True
            Return True
        Else 'No HASP, now Hardlock
            bDongleHASPOrHardlock = False
            If CheckDongleHardlock() Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Probes for a HASP key by logging in and immediately out. Each later HASP access logs in
    ''' again.
    ''' </summary>
    Private Function CheckDongleHASP() As Boolean
        CheckDongleHASP = False
        If HASP_Login() Then
            HASP_LogOut()
            CheckDongleHASP = True
        End If
    End Function

    ''' <summary>
    ''' Logs in to a local Hardlock with the module address and two 8-byte link keys, then confirms
    ''' with HL_AVAIL. On success the session stays open for ReadDongleDataHardlock and
    ''' ProgrammDonglePage until DongleLogOut. Exceptions are shown and swallowed, returning False.
    ''' </summary>
    Private Function CheckDongleHardlock() As Boolean
        Try
            Dim iStatus As Integer
            Dim bLinkKey1(7) As Byte
            Dim bLinkKey2(7) As Byte
            Dim I As Integer
            CheckDongleHardlock = False
            'Link keys (placeholder values)
            bLinkKey1(0) = CByte(0) : bLinkKey2(0) = CByte(0)
            bLinkKey1(1) = CByte(0) : bLinkKey2(1) = CByte(0)
            bLinkKey1(2) = CByte(0) : bLinkKey2(2) = CByte(0)
            bLinkKey1(3) = CByte(0) : bLinkKey2(3) = CByte(0)
            bLinkKey1(4) = CByte(0) : bLinkKey2(4) = CByte(0)
            bLinkKey1(5) = CByte(0) : bLinkKey2(5) = CByte(0)
            bLinkKey1(6) = CByte(0) : bLinkKey2(6) = CByte(0)
            bLinkKey1(7) = CByte(0) : bLinkKey2(7) = CByte(0)
            iStatus = HL_LOGIN(HLMODULADR, LOCAL_DEVICE, bLinkKey1, bLinkKey2)
            ' Both key arrays are overwritten right after HL_LOGIN, so the key bytes do not remain
            ' in memory past the call.
            For I = 0 To 7
                bLinkKey1(I) = 0
                bLinkKey2(I) = 0
            Next
            If iStatus = 0 Then
                iStatus = HL_AVAIL()
                If iStatus = 0 Then CheckDongleHardlock = True
            End If
            I = 0
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Validates bDongleInfo by the type byte. Types 0, 1 and 2 hash bytes 5 to 127, 5 to 119 and 5
    ''' to 103, and compare the result with the 32-bit value at offset 1. Type 3 hashes bytes 7 to
    ''' 122 and compares with the value at offset 3. Any other type yields False.
    ''' </summary>
    Private Function CheckDongleInfo() As Boolean
        Dim sInfo1, sInfo2 As String
        sInfo1 = "" : sInfo2 = ""
        CheckDongleInfo = False
        Select Case bDongleInfo(0)
            Case 0 'EDV 30 - With expiry
                If CalculateHashCode(bDongleInfo, 123, 5) = GetDongleInfoLong(1) Then CheckDongleInfo = True
            Case 1 'EDV 31 '
                If CalculateHashCode(bDongleInfo, 115, 5) = GetDongleInfoLong(1) Then CheckDongleInfo = True
            Case 2 'EDV 35'
                If CalculateHashCode(bDongleInfo, 99, 5) = GetDongleInfoLong(1) Then CheckDongleInfo = True
            Case 3 'HASP '
                If CalculateHashCode(bDongleInfo, 116, 7) = GetDongleInfoLong(3) Then CheckDongleInfo = True
        End Select

    End Function

    ''' <summary>
    ''' Re-checks presence through the backend chosen by the last CheckDongleExists. HASP uses a
    ''' login/logout round trip, and Hardlock uses HL_AVAIL on the open session.
    ''' </summary>
    Public Function CheckDongle() As Boolean
        CheckDongle = False
        If bDongleHASPOrHardlock Then
            If HASP_Login() Then
                HASP_LogOut()
                CheckDongle = True
            End If
        Else
            If HL_AVAIL() = 0 Then CheckDongle = True
        End If
    End Function

    ''' <summary>
    ''' Builds a type 1 block in bDongleInfo with the offsets GetMaxLevel, GetCustomer,
    ''' GetCustomerMask and GetHwAccess expect for types 0 and 1. Mode 0 starts at offset 11 and
    ''' mode 1 at 35, which is 11 + 24. lIdentifier is only read, and CShort requires it to fit in
    ''' 16 bits.
    ''' </summary>
    Public Sub MakeDongleInfo(ByVal lLevel As Integer, ByRef lIdentifier As Integer, ByVal lCustomer As Integer, ByVal lCustomerMask As Integer)
        Dim I As Integer
        Dim sText As String = ""
        WriteDongleInfoByte(0, 1)
        WriteDongleInfoInt(5, CShort(lIdentifier))
        If bNoDongle Then
            WriteDongleInfoLong(7, 7)
        Else
            WriteDongleInfoLong(7, 5)
        End If
        WriteDongleInfoByte(11, CByte(lLevel))
        WriteDongleInfoLong(12, lCustomer)
        WriteDongleInfoLong(16, 0)
        WriteDongleInfoLong(20, 0)
        WriteDongleInfoByte(24, CByte(lCustomerMask))
        WriteDongleInfoByte(25, CByte(CInt(&H80)))
        WriteDongleInfoByte(26, CByte(CInt(&H80)))
        Dim bReserved1 As Boolean = False
        ' Hardware access 0 for mode 0 is set to -1 and access 1 to 0. Offsets 35 to 58 then
        ' repeat the mode 0 fields for mode 1.
        WriteDongleInfoLong(27, -1)
        WriteDongleInfoLong(31, 0)
        WriteDongleInfoByte(35, 0)
        WriteDongleInfoLong(36, 0)
        WriteDongleInfoLong(40, 0)
        WriteDongleInfoLong(kCryptLen, 0)
        WriteDongleInfoByte(48, CByte(CInt(128)))
        WriteDongleInfoByte(49, CByte(CInt(128)))
        WriteDongleInfoByte(50, CByte(CInt(128)))
        Dim bReserved2 As Boolean = False
        WriteDongleInfoLong(51, 0)
        WriteDongleInfoLong(55, 0)

        ' Bytes 59 to 123 get random filler. Because the hash at offset 1 covers bytes 5 to 119,
        ' it differs between calls while still satisfying CheckDongleInfo case 1.
        Randomize()
        For I = 59 To 123
            WriteDongleInfoByte(CShort(I), CByte(Int(256 * Rnd())))
        Next
        ' The hash is written after all hashed bytes are final. The dates at 124 and 126 lie
        ' outside the hashed range.
        WriteDongleInfoLong(1, CalculateHashCode(bDongleInfo, 115, 5)) 'Hashcode

        bTimeLimitedVersion = False
        ' Both dates are set to &HFFFF, the erased value that GetExpiryDate reports as 100580.
        WriteDongleInfoInt(124, CShort(-1))
        WriteDongleInfoInt(124 + 2, CShort(-1))
    End Sub

    Public Function GetDongleType() As Byte
        GetDongleType = GetDongleInfoByte(0)
    End Function

    ''' <summary>
    ''' Types 0 to 2 keep the identifier at offset 5. Type 3 keeps it at offset 1, where the other
    ''' types store their hash.
    ''' </summary>
    Public Function GetIdentifier() As Integer
        If GetDongleType() < 3 Then
            GetIdentifier = GetDongleInfoInt(5)
        Else
            GetIdentifier = GetDongleInfoInt(1)
        End If
    End Function

    Public Function GetApplicationFlags() As Integer
        GetApplicationFlags = GetDongleInfoLong(7)
    End Function

    ''' <summary>
    ''' wMode 0 or 1 selects the level byte. The stride is 24 for types 0 and 1 and 16 for types 2
    ''' and 3, so mode 1 of a type 2 block reads offset 27.
    ''' </summary>
    Public Function GetMaxLevel(ByVal wMode As Short) As Byte
        If GetDongleType() < 2 Then
            GetMaxLevel = GetDongleInfoByte(CShort(11 + wMode * 24))
        Else
            GetMaxLevel = GetDongleInfoByte(CShort(11 + wMode * 16))
        End If
    End Function

    ''' <summary>
    ''' lIndex 0 to 2 selects one of three 32-bit customers. For example, type 1, mode 1, index 2
    ''' reads 12 + 8 + 24 = 44.
    ''' </summary>
    Public Function GetCustomer(ByVal wMode As Short, ByVal lIndex As Integer) As Integer
        If GetDongleType() < 2 Then
            GetCustomer = GetDongleInfoLong(CShort(12 + lIndex * 4 + wMode * 24))
        Else
            GetCustomer = GetDongleInfoLong(CShort(12 + lIndex * 4 + wMode * 16))
        End If
    End Function

    ''' <summary>
    ''' lIndex 0 to 2 selects one of three mask bytes following the customers, with the same
    ''' per-type mode stride as GetMaxLevel.
    ''' </summary>
    Public Function GetCustomerMask(ByVal wMode As Short, ByVal lIndex As Integer) As Byte
        If GetDongleType() < 2 Then
            GetCustomerMask = GetDongleInfoByte(CShort(24 + lIndex + wMode * 24))
        Else
            GetCustomerMask = GetDongleInfoByte(CShort(24 + lIndex + wMode * 16))
        End If
    End Function

    ''' <summary>
    ''' Returns hardware access id wIndex for mode wMode. Types 0 and 1 keep two ids at 27 with
    ''' stride 24. Types 2 and 3 keep them at 108 with stride 8. Indices above 1 give 0, except for
    ''' type 3 blocks whose byte 43 is &amp;HFF. For example, wIndex 3 in mode 1 then reads 44 + 4 +
    ''' 8 = 56. wIndex is only read.
    ''' </summary>
    Public Function GetHwAccess(ByVal wMode As Short, ByRef wIndex As Short) As Integer
        If GetDongleType() <= 1 Then
            If wIndex > 1 Then
                GetHwAccess = 0
            Else
                GetHwAccess = GetDongleInfoLong(CShort(27 + wIndex * 4 + wMode * 24))
            End If
        ElseIf GetDongleType() = 2 Then
            If wIndex > 1 Then
                GetHwAccess = 0
            Else
                GetHwAccess = GetDongleInfoLong(CShort(108 + wIndex * 4 + wMode * 8))
            End If
        Else
            If GetDongleInfoByte(CShort(167 - 124)) <> &HFF Then
                If wIndex > 1 Then
                    GetHwAccess = 0
                Else
                    GetHwAccess = GetDongleInfoLong(CShort(108 + wIndex * 4 + wMode * 8))
                End If
            Else
                'wennn wIndex > 1 müssen die weiteren Zugriffshardwareidentifier aus den HASP_USER_SAVE_AREA geholt werden.
                If wIndex > 1 Then
                    GetHwAccess = GetDongleInfoLong(CShort(44 + (wIndex - 2) * 4 + wMode * 8))
                Else
                    GetHwAccess = GetDongleInfoLong(CShort(108 + wIndex * 4 + wMode * 8))
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Reads offset 126 as unsigned, adds kExpiryDateOffset and returns an OLE day number. For
    ''' example, &amp;HFFFE becomes 65534 + 35045 = 100579. Results before the date parsed from
    ''' "01.11.03" under the current culture are reported as 0.
    ''' </summary>
    Public Function GetExpiryDate() As Integer
        GetExpiryDate = GetDongleInfoInt(126)
        If GetExpiryDate < 0 Then
            GetExpiryDate += 65536
        End If
        GetExpiryDate += kExpiryDateOffset
        If GetExpiryDate < Fix(CDate("01.11.03").ToOADate) Then
            GetExpiryDate = 0
        End If
    End Function

    ''' <summary>
    ''' Same conversion as GetExpiryDate, applied to the last start date at offset 124.
    ''' </summary>
    Public Function GetDongleDate() As Integer
        GetDongleDate = GetDongleInfoInt(124)
        If GetDongleDate < 0 Then
            GetDongleDate += 65536
        End If
        GetDongleDate += kExpiryDateOffset
        If GetDongleDate < Fix(CDate("01.11.03").ToOADate) Then
            GetDongleDate = 0
        End If
    End Function

    ''' <summary>
    ''' Stores lDate minus kExpiryDateOffset at offset 124. The difference must fit CShort's -32768
    ''' to 32767, or an OverflowException is raised. HASP rewrites just those two bytes. Hardlock
    ''' reprograms page 15, bytes 120 to 127, which holds both dates.
    ''' </summary>
    Public Sub SetDongleDate(ByVal lDate As Integer)
        lDate -= kExpiryDateOffset
        WriteDongleInfoInt(124, CShort(lDate))

        If bDongleHASPOrHardlock Then
            WriteHASPMemory(124, 2, bDongleInfo)
        Else
            Dim fass As Short = 15
            ProgrammDonglePage(fass)
        End If

    End Sub

    ''' <summary>
    ''' Inverse of GetExpiryDate for offset 126. It has the same CShort range rule and the same
    ''' backend split as SetDongleDate.
    ''' </summary>
    Public Sub SetExpiryDate(ByVal lDate As Long)
        lDate -= kExpiryDateOffset
        WriteDongleInfoInt(126, CShort(lDate))

        If bDongleHASPOrHardlock Then
            WriteHASPMemory(126, 2, bDongleInfo)
        Else
            Dim fass As Short = 15
            ProgrammDonglePage(fass)
        End If

    End Sub

    ''' <summary>
    ''' Erases both dates to &amp;HFFFF and writes them only through ProgrammDonglePage. Success
    ''' means every HL_WRITE of page 15 returned 0.
    ''' </summary>
    Private Function DeleteExpiryDate() As Boolean
        DeleteExpiryDate = False
        ' 65535 = 2275 = &HFFFF
        Dim iExpDate As Integer = -1

        WriteDongleInfoInt(124, CShort(iExpDate))
        WriteDongleInfoInt(126, CShort(iExpDate))
        Dim fass As Short = 15
        If ProgrammDonglePage(fass) = 0 Then DeleteExpiryDate = True
    End Function

    ''' <summary>
    ''' Encodes a copy of the whole image with HL_CODE, leaving bDongleInfo readable, then writes
    ''' one 8-byte page as four 16-bit registers. Page 15 writes bytes 120 to 127 into registers 60
    ''' to 63. It stops at the first nonzero status and returns it, so 0 means the whole page was
    ''' written.
    ''' </summary>
    Private Function ProgrammDonglePage(ByRef wPageNo As Short) As Integer
        Dim bBytes(127) As Byte
        Dim wWord, wPosition As Short
        Dim I As Integer
        Array.Copy(bDongleInfo, bBytes, 128)
        ProgrammDonglePage = HL_CODE(bBytes, 16)
        If ProgrammDonglePage = 0 Then
            wPosition = CShort(wPageNo * 4)
            For I = 0 To 7 Step 2
                wWord = BitConverter.ToInt16(bBytes, (CInt(wPageNo) * 8) + I)
                ProgrammDonglePage = HL_WRITE(wPosition, wWord)

                If ProgrammDonglePage <> 0 Then Exit For
                wPosition += CShort(1)
            Next
        End If
    End Function

    ''' <summary>
    ''' The byte, Int and Long accessors work at any offset in bDongleInfo. The 16- and 32-bit ones
    ''' use BitConverter with the machine's byte order. An offset past the buffer raises an
    ''' exception.
    ''' </summary>
    Private Function GetDongleInfoByte(ByVal wPosition As Short) As Byte
        GetDongleInfoByte = bDongleInfo(wPosition)
    End Function

    Private Sub WriteDongleInfoByte(ByVal wPosition As Short, ByVal X As Byte)
        bDongleInfo(wPosition) = X
    End Sub

    Private Function GetDongleInfoInt(ByVal wPosition As Short) As Short
        GetDongleInfoInt = BitConverter.ToInt16(bDongleInfo, CInt(wPosition))
    End Function

    Private Sub WriteDongleInfoInt(ByVal wPosition As Short, ByVal X As Short)
        System.BitConverter.GetBytes(X).CopyTo(bDongleInfo, CInt(wPosition))
    End Sub

    Private Function GetDongleInfoLong(ByVal wPosition As Short) As Integer
        GetDongleInfoLong = BitConverter.ToInt32(bDongleInfo, CInt(wPosition))
    End Function

    Private Sub WriteDongleInfoLong(ByVal wPosition As Short, ByVal X As Integer)
        System.BitConverter.GetBytes(X).CopyTo(bDongleInfo, CInt(wPosition))
    End Sub

    ''' <summary>
    ''' Produces lStrLen bytes where byte i is bText(i + lOffset) XOR the key byte i mod 44 XOR the
    ''' low byte of Not(i + 1). For i = 0 that mask is &amp;HFE. Applying it twice restores the
    ''' input, so PutText both encodes and decodes. bResult must hold at least lStrLen bytes.
    ''' </summary>
    Public Sub CryptAlgo(ByRef bText() As Byte, ByRef bResult() As Byte, ByVal lStrLen As Integer, Optional ByVal lOffset As Integer = 0)
        Dim I, J As Integer
        J = 0
        For I = 0 To lStrLen - 1
            ' Not binds before And, and And before Xor, so only the mask term is limited to &HFF.
            bResult(I) = bText(I + lOffset) Xor bCryptByte(J) Xor (Not (I + 1)) And &HFF
            J = J + 1
            If J = kCryptLen Then J = 0
        Next
    End Sub

    ''' <summary>
    ''' Rotates each byte right by one bit and sums the results, so the value depends on the byte
    ''' order only through the range chosen. For example, the bytes 5 and 4 give (2 + 128) + 2 =
    ''' 132.
    ''' </summary>
    Public Function CalculateHashCode(ByRef bText() As Byte, ByVal lStrLen As Long, Optional ByVal lOffset As Long = 0) As Long
        Dim I As Long
        CalculateHashCode = 0
        For I = lOffset To lStrLen + lOffset - 1
            CalculateHashCode += Fix(bText(I) / 2)
            If (bText(I) And 1) > 0 Then CalculateHashCode += 128
        Next
    End Function

    ''' <summary>
    ''' Logs in, reads lCount bytes from the read/write memory at lPosition into the same position
    ''' of bBytes, and logs out. It returns -1 on StatusOk and 0 on a failed login or read.
    ''' </summary>
    Private Function ReadHASPMemory(ByVal lPosition As Integer, ByVal lCount As Integer, ByRef bBytes() As Byte) As Integer
        ReadHASPMemory = 0
        If HASP_Login() Then
            Dim HASPFile As Aladdin.HASP.HaspFile = HASP_KEY.GetFile(Aladdin.HASP.HaspFileId.ReadWrite)
            HASPFile.FilePos = lPosition
            ' lPosition serves both as the file position and as the destination index, keeping
            ' bDongleInfo aligned with dongle memory.
            Dim status As Aladdin.HASP.HaspStatus = HASPFile.Read(bBytes, lPosition, lCount)
            If status = Aladdin.HASP.HaspStatus.StatusOk Then ReadHASPMemory = -1
            HASP_LogOut()
        End If
    End Function

    ''' <summary>
    ''' Copies bytes lPosition to lPosition + lCount - 1 of bBytes into a temporary buffer and
    ''' writes them at the same file position. It returns -1 on StatusOk, else 0. For example,
    ''' SetExpiryDate writes bytes 126 and 127.
    ''' </summary>
    Private Function WriteHASPMemory(ByVal lPosition As Integer, ByVal lCount As Integer, ByRef bBytes() As Byte) As Integer
        WriteHASPMemory = 0
        If HASP_Login() Then
            Dim HASPFile As Aladdin.HASP.HaspFile
            Dim bAdd(lCount - 1) As Byte
            Array.Copy(bBytes, lPosition, bAdd, 0, lCount)
            HASPFile = HASP_KEY.GetFile(Aladdin.HASP.HaspFileId.ReadWrite)
            HASPFile.FilePos = lPosition
            If HASPFile.Write(bAdd, 0, lCount) = Aladdin.HASP.HaspStatus.StatusOk Then WriteHASPMemory = -1
            HASP_LogOut()
        End If
    End Function

    ''' <summary>
    ''' Opens a session on HASP_KEY with the concatenated vendor code. Each helper pairs it with
    ''' HASP_LogOut.
    ''' </summary>
    Private Function HASP_Login() As Boolean
        If HASP_KEY.Login(sNorrolixVendorCodeStringA & sNorrolixVendorCodeStringC) = Aladdin.HASP.HaspStatus.StatusOk Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The returned Boolean is never assigned and no caller uses it.
    ''' </summary>
    Private Function HASP_LogOut() As Boolean
        HASP_KEY.Logout()
    End Function

    ''' <summary>
    ''' Requests information for HASP-HL keys through the static GetInfo call, using a scope query
    ''' and a format listing feature ids and the hasp id and type attributes. On success sInfo holds
    ''' the XML. On failure it is set to "".
    ''' </summary>
    Private Function GetHASPInfo(ByRef sInfo As String) As Boolean
        Dim sScope As String = ""
        Dim sFormat As String = ""
        GetHASPInfo = False
        If HASP_Login() Then
            'Scope format in which results will be returned
            sScope = "<?xml version=""1.0"" encoding=""UTF-8"" ?>" &
                     "<haspscope>" &
                     "  <hasp type=""HASP-HL"" />" &
                     "</haspscope>"

            'Return format
            sFormat = "<?xml version=""1.0"" encoding=""UTF-8"" ?>" &
                      "<haspformat root=""hasp_info"">" &
                      " <feature>" &
                      "  <attribute name=""id"" />" &
                      "  <element name=""license"" />" &
                      "   <hasp>" &
                      "    <attribute name=""id"" />" &
                      "    <attribute name=""type"" />" &
                      "    </hasp>" &
                      " </feature>" &
                      "</haspformat>"

            Dim hsTmp As Aladdin.HASP.HaspStatus
            hsTmp = Aladdin.HASP.Hasp.GetInfo(sScope, sFormat, Utility.StringToBytes(sNorrolixVendorCodeStringA & sNorrolixVendorCodeStringC, -1) _
                                             , sInfo)

            If hsTmp = Aladdin.HASP.HaspStatus.StatusOk Then
                GetHASPInfo = True
            Else
                sInfo = ""
            End If
            HASP_LogOut()
        End If
    End Function

    ''' <summary>
    ''' Extracts the quoted value after hasp id=. The +9 skips the eight marker characters and the
    ''' opening quote. For example, hasp id="123" yields 123. When the marker is absent, InStr
    ''' returns 0 and extraction starts at position 9.
    ''' </summary>
    Public Function GetHASPKeyID() As String
        Dim sText As String = ""
        GetHASPKeyID = ""
        If GetHASPInfo(sText) Then
            Dim iStart As Integer
            iStart = InStr(1, sText, "hasp id=", CompareMethod.Binary) + 9
            GetHASPKeyID = Mid(sText, iStart, InStr(iStart + 1, sText, """", CompareMethod.Binary) - iStart)
        End If
    End Function

    ''' <summary>
    ''' Returns the 1-based position just after sSearchString, found from lPos. A match at position
    ''' 1 is returned unchanged, and no match gives 0. lPos is not advanced.
    ''' </summary>
    Public Function SearchXML(ByVal sText As String, ByRef lPos As Integer, ByVal sSearchString As String) As Integer
        SearchXML = InStr(lPos, sText, sSearchString, CompareMethod.Binary)
        If SearchXML > 1 Then
            SearchXML += Len(sSearchString)
        End If
    End Function

    ''' <summary>
    ''' Returns the text between &lt;tag&gt; and &lt;/tag&gt; found from lPos and moves lPos past
    ''' the closing tag. For tag id, the content starts 4 characters after the opening tag, which is
    ''' Len + 2, and lPos moves 5 characters past the closing tag start, which is Len + 3. Matches
    ''' at position 1 count as not found and give "".
    ''' </summary>
    Public Function GetXML(ByVal sText As String, ByRef lPos As Integer, ByVal sSearchString As String) As String
        Dim lStart As Integer, lEnd As Integer
        lStart = InStr(lPos, sText, "<" & sSearchString & ">", CompareMethod.Binary)
        lEnd = InStr(lStart, sText, "</" & sSearchString & ">", CompareMethod.Binary)
        If lStart > 1 And lEnd > 1 And lEnd > lStart Then
            lStart += Len(sSearchString) + 2
            GetXML = Mid(sText, lStart, lEnd - lStart)
            lPos = lEnd + Len(sSearchString) + 3
        Else
            GetXML = ""
        End If
    End Function

    ''' <summary>
    ''' Formats 16 rows of eight two-digit hex bytes, so bBytes needs at least 128 elements.
    ''' </summary>
    Public Sub PrintDongleData(ByRef bBytes() As Byte)
        Dim I, J As Long
        Dim sText As String
        For I = 0 To 15
            sText = ""
            For J = 0 To 7
                sText &= RightString("00" & Hex(bBytes(I * 8 + J)), 2) & " "
            Next
        Next
    End Sub


    ''' <summary>
    ''' Applies CryptAlgo from offset 0. Because the XOR is symmetric, the same call encodes for the
    ''' registry and decodes when restoring.
    ''' </summary>
    Public Sub PutText(ByRef bText() As Byte, ByRef bResult() As Byte, ByVal lStrLen As Integer)
        CryptAlgo(bText, bResult, lStrLen)
    End Sub

    ''' <summary>
    ''' Decrypts sText in place with the key's built-in cipher. sText changes only when the key
    ''' returns StatusOk, and the session is closed afterwards.
    ''' </summary>
    Public Function HASPDecrypt(ByRef sText As String) As Boolean
        HASPDecrypt = False
        If HASP_Login() Then
            Dim status As Aladdin.HASP.HaspStatus
            Dim bBytes() As Byte = Utility.StringToBytes(sText, -1)
            status = HASP_KEY.Decrypt(bBytes)
            If status = Aladdin.HASP.HaspStatus.StatusOk Then
                sText = ""
                sText = Utility.BytesToString(bBytes, -1)
                HASPDecrypt = True
            End If
            HASP_LogOut()
        End If
    End Function

    ''' <summary>
    ''' Counterpart of HASPDecrypt. It uses the same byte conversion, so the output can be passed
    ''' back to HASPDecrypt.
    ''' </summary>
    Public Function HASPEncrypt(ByRef sText As String) As Boolean
        HASPEncrypt = False
        If HASP_Login() Then
            Dim status As Aladdin.HASP.HaspStatus
            Dim bBytes() As Byte = Utility.StringToBytes(sText, -1)
            status = HASP_KEY.Encrypt(bBytes)
            If status = Aladdin.HASP.HaspStatus.StatusOk Then
                sText = ""
                sText = Utility.BytesToString(bBytes, -1)
                HASPEncrypt = True
            End If
            HASP_LogOut()
        End If
    End Function

    ''' <summary>
    ''' Obtains encrypted update text, decrypts it and applies [Timeout] and [TimeoutRemove] entries
    ''' when the line after [DongleID] lists this dongle's identifier. Each header takes its value
    ''' from the next line. The loops stop before the last element, so that element can only ever be
    ''' a value. The text from ReadDongleUpdateFile ends with CRLF, giving six parts, so the date at
    ''' index 4 is reached.
    ''' </summary>
    Public Sub DongleUpdate()
        'Read the info file
        Dim sText As String = ""
        If ReadDongleUpdateFile(sText) Then
            If HASPDecrypt(sText) Then
                ' Held as Object, so sParts(lPos) is resolved late-bound under Option Strict Off.
                Dim sParts As Object = Split(sText, vbCrLf)
                Dim lPos As Integer = 0
                Dim bUpdateAllowed As Boolean = False
                While lPos < UBound(sParts) And Not bUpdateAllowed
                    sText = sParts(lPos)
                    lPos += 1
                    If InStr(sText, "[DongleID]") > 0 Then
                        bUpdateAllowed = True
                    End If
                End While
                If bUpdateAllowed Then
                    If CheckIdentifier(sParts(lPos)) Then
                        Dim lCount As Integer = 0
                        lPos = 0
                        While lPos < UBound(sParts)
                            sText = sParts(lPos)
                            lPos += 1
                            Select Case sText
                                Case "[Timeout]"
                                    If bTimeLimitedVersion Then
                                        ' The date line is parsed with the current culture. This
                                        ' matches ToShortDateString in ReadDongleUpdateFile when
                                        ' both run under the same culture.
                                        Dim dt As Integer = CInt(Fix(CDate(sParts(lPos)).ToOADate))
                                        ' Only a later date extends the expiry, so an update never
                                        ' shortens it.
                                        If GetExpiryDate() < dt Then
                                            lCount += 1
                                            SetExpiryDate(CLng(dt))
                                        End If
                                    End If
                                Case "[TimeoutRemove]"
                                    If bTimeLimitedVersion Then
                                        lCount += 1
                                        DeleteExpiryDate()
                                    End If
                            End Select
                        End While
                        If lCount > 0 Then
                            MsgBox("Update successful.")
                        Else
                            MsgBox("Nothing to Update.")
                        End If
                    Else
                        MsgBox("Dongle ID not found in the update file.")
                    End If
                Else
                    MsgBox("No Update file.")
                End If
            Else
                MsgBox("No Update file.")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Compares this dongle's identifier with successive numbers taken from sText. The loop ends
    ''' only on a match or when sText becomes empty, so it relies on GetNextDecimalNumber shortening
    ''' sText.
    ''' </summary>
    Private Function CheckIdentifier(ByVal sText As String) As Boolean
        CheckIdentifier = False
        While Not CheckIdentifier And sText <> ""
            If GetIdentifier() = GetNextDecimalNumber(sText) Then CheckIdentifier = True
        End While
    End Function

    ''' <summary>
    ''' Builds the update text in memory instead of reading a file. It allows identifiers 3100 to
    ''' 3103 and sets a timeout 60 days from now, then HASP-encrypts it. It returns True whether or
    ''' not the encryption succeeded.
    ''' </summary>
    Private Function ReadDongleUpdateFile(ByRef sText As String) As Boolean
        sText = "[DongleID]" & vbCrLf
        sText += "3100-3103" & vbCrLf
        sText += vbCrLf
        sText += "[Timeout]" & vbCrLf
        sText += Date.Now.AddDays(60).ToShortDateString & vbCrLf
        HASPEncrypt(sText)
        ReadDongleUpdateFile = True
    End Function
#End Region


#Region "Dongleinfo"

    ''' <summary>
    ''' Field order and sizes match the type 0 and 1 image at these offsets: type 0, hash 1, id 5,
    ''' flags 7, level 11, customers 12, masks 24, hardware ids 27, then the mode 1 copy from 35.
    ''' Filler is at 59 to 123, followed by the dates at 124 and 126, for 128 bytes in total.
    ''' VBFixedArray(n) means n + 1 elements, which Initialize allocates.
    ''' </summary>
    Private Structure InfoStruct
        Dim cType_Renamed As Byte
        Dim lHashCode As Integer
        Dim wId As Short
        Dim lFlags As Integer
        Dim cMLev1 As Byte
        <VBFixedArray(2)> Dim lCust1() As Integer
        <VBFixedArray(2)> Dim cCustType1() As Byte
        <VBFixedArray(1)> Dim lHWBitMask1() As Integer
        Dim cMLev2 As Byte
        <VBFixedArray(2)> Dim lCust2() As Integer
        <VBFixedArray(2)> Dim cCustType2() As Byte
        <VBFixedArray(1)> Dim lHWBitMask2() As Integer
        <VBFixedArray(64)> Dim cDummy() As Byte
        Dim wLastStartDate As Short
        Dim wExpiryDate As Short
        Public Sub Initialize()
            ReDim lCust1(2)
            ReDim cCustType1(2)
            ReDim lHWBitMask1(1)
            ReDim lCust2(2)
            ReDim cCustType2(2)
            ReDim lHWBitMask2(1)
            ReDim cDummy(64)
        End Sub
    End Structure

    ''' <summary>
    ''' Layout used for types 2 and 3, with mode fields spaced 16 apart. Mode 1 has its level at 27,
    ''' customers at 28 and masks at 40. Filler runs from 43 to 107, the hardware ids sit at 108 and
    ''' 116, and the dates at 124 and 126. Byte 43 and the filler after it are what GetHwAccess
    ''' reads for type 3.
    ''' </summary>
    Private Structure InfoStruct2
        Dim cType_Renamed As Byte
        Dim lHashCode As Integer
        Dim wId As Short
        Dim lFlags As Integer
        Dim cMLev1 As Byte
        <VBFixedArray(2)> Dim lCust1() As Integer
        <VBFixedArray(2)> Dim cCustType1() As Byte
        Dim cMLev2 As Byte
        <VBFixedArray(2)> Dim lCust2() As Integer
        <VBFixedArray(2)> Dim cCustType2() As Byte
        <VBFixedArray(64)> Dim cDummy() As Byte
        <VBFixedArray(1)> Dim lHWBitMask1() As Integer
        <VBFixedArray(1)> Dim lHWBitMask2() As Integer
        Dim wLastStartDate As Short
        Dim wExpiryDate As Short

        Public Sub Initialize()
            ReDim lCust1(2)
            ReDim cCustType1(2)
            ReDim lCust2(2)
            ReDim cCustType2(2)
            ReDim cDummy(64)
            ReDim lHWBitMask1(1)
            ReDim lHWBitMask2(1)
        End Sub
    End Structure
#End Region
End Module
