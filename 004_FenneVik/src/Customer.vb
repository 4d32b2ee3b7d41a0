' Decides what a user may see and do, based on the hardware-lock dongle and the software's
' customer number, and turns those codes into display text. The bit constants describe two 32-bit
' hardware-access words, which are element 0 and element 1 of the array that GetHWAccessList
' receives; the same bit value names different hardware in each word. The Test functions and
' CheckLowLevelEraseErrorMemory read the dongle level and identifier through Hardlock, and the
' customer number through sProperties. SetFenneVikVariant stores its derived flags and
' wFenneVikCustomer for the text builders to read. Option Strict Off lets the If tests treat
' integer mask results as Boolean.
Option Strict Off
Option Explicit On

''' <summary>
''' Every member is shared. Apart from the Test functions, GetCustomerText and
''' GetCustomerVersionText, the routines write their results into program-wide flags and strings
''' instead of returning them, so callers read those variables after the call.
''' </summary>
Module Customer
    '-------------------------------------------------------------
    'Codes für die Softwareversion
    'Lesen des Calibrationsobjektes 270 : Byte 1, Low-Nibble
    'Die Werte von Variabeln müssen in der Calibrationsdatei
    'geändert werden ! (Program\Calibration.dfs)
    '-------------------------------------------------------------
    Public Const kMaxLanguageIndex As Short = 4
    'kCustomerMask
    Public Const kMaskNotUsed As Short = 128

    'kCheckCustomer
    Public Const kCheckNone As Short = 0
    ''' <summary>
    ''' The check levels run from 0 to 3, and each name adds one more field to compare: customer,
    ''' then variant, then change index.
    ''' </summary>
    Public Const kCheckCustomer As Short = 1
    Public Const kCheckCustomerAndVariant As Short = 2
    Public Const kCheckCustomerAndVariantAndChangeIndex As Short = 3
    '
    'Nach Neueinfügung einer Session auf dem Laufwerk
    'müssen die Variabeln in der Datei Program\Calibration.dfs
    'geändert werden
    '
    'Testversion mit Kopierschutz
    Public Const kProgramLightVersion As Boolean = False

    '-------------------------------------------------------------
    '
    'Deklarationen für Kopierschutz
    '(Demoversion 01-Release bis 70-Release)
    'Für das Release ist eine DEMX00.000-Datei zu erstellen.
    '-------------------------------------------------------------

    'Programm ohne Hardlock
    'One-time-access (nur einmal!)
    'Hardlock kommt vom Entwicklungsland! (Taiwan)
    'Die Hardware wurde auf Stock gelegt.
    Public Const kNoDongle As Boolean = False
    'Berechtigungslevel
    Public Const kNoDongleLevel As Short = &H2
    'Programmhinterlegte Zugangs-Identifizierung
    Public Const kNoDongleIdentifier As Short = 9281

    'Demoversion
    Public Const kDemoVersion As Boolean = True
    'Berechtigungslevel
    Public Const kDemoLevel As Short = &H4
    'Identifikation
    Public Const kDemoIdentifier As Short = 1000
    Public Const kDemoCustomer As Short = &H0
    Public Const kDemoCustomerMask As Short = &H0

    'Hardwareaccess
    'Bytes 0 to 3
    'Dalrorio DC103                                0000 0000 0000 0001 Hex = 00000001  1
    Public Const kHWAccess0_DC103 As Integer = &H1I
    'Helenos DC2                                0000 0000 0000 0010 Hex = 00000002  2
    Public Const kHWAccess0_DC201 As Integer = &H2I
    'Menelaos DC4                               0000 0000 0000 0100 Hex = 00000004  4
    Public Const kHWAccess0_DC4 As Integer = &H4I
    'Archimedes DC5                             0000 0000 0000 1000 Hex = 00000008  8
    Public Const kHWAccess0_DC5 As Integer = &H8I
    'Pandaros DC6                               0000 0000 0001 0000 Hex = 00000010  16
    Public Const kHWAccess0_DC6 As Integer = &H10I
    'EMR1                                       0000 0000 0010 0000 Hex = 00000020  32
    Public Const kHWAccess0_EMR1 As Integer = &H20I
    'EMR2                                       0000 0000 0100 0000 Hex = 00000040  64
    Public Const kHWAccess0_EMR2 As Integer = &H40I
    'Dardanos: Positioner MVC01                 0000 0000 1000 0000 Hex = 00000080  128
    Public Const kHWAccess0_MVC01 As Integer = &H80I
    'Dardanos 3: Positioner MVC03               0000 0001 0000 0000 Hex = 00000100  256
    Public Const kHWAccess0_MVC03 As Integer = &H100I
    'Dardanos 4: Positioner MVC04               0000 0010 0000 0000 Hex = 00000200  512
    Public Const kHWAccess0_MVC04 As Integer = &H200I
    'Theseus                                    0000 0100 0000 0000 Hex = 00000400 1024
    Public Const kHWAccess0_Theseus As Integer = &H400I
    'Kronos20                                   0000 1000 0000 0000 Hex = 00000800 2048
    Public Const kHWAccess0_Kronos20 As Integer = &H800I
    'Helios                                     0001 0000 0000 0000 Hex = 00001000 4096
    Public Const kHWAccess0_Helios As Integer = &H1000I
    'Phaeton                                    0010 0000 0000 0000 Hex = 00002000 8192
    Public Const kHWAccess0_Phaeton As Integer = &H2000I
    'Positioner - DC201                         0100 0000 0000 0000 Hex = 00004000
    Public Const kHWAccess0_PM_DC201 As Integer = &H4000I
    'Positioner - DC6                           1000 0000 0000 0000 Hex = 00008000
    Public Const kHWAccess0_PM_DC6 As Integer = &H8000I
    'Helenos-20mA-Module for NORROLIX Gateway        0000 0000 0000 0000 0000 0000 0000 0000 Hex = 00010000
    Public Const kHWAccess0_CANOpenGW As Integer = &H10000I
    'Helenos-20mA-Module for NORROLIX Gateway        0000 0000 0000 0000 0000 0000 0000 0010 Hex = 00020000
    'Positioner DC 9
    Public Const kHWAccess0_DC9 As Integer = &H20000I
    'Driver Dalrorio DC1 03
    Public Const kHWAccess0_PM_DC103 As Integer = &H40000I
    'Elektra Generator DC4
    Public Const kHWAccess0_Elektra As Integer = &H80000I
    'Kassandra Gas Engine Control For EMR1
    Public Const kHWAccess0_Kassandra As Integer = &H100000I
    'Labor Version of Gas Engine Control
    Public Const kHWAccess0_Ariadne As Integer = &H200000I
    'Analog Input Module for EMR1
    Public Const kHWAccess0_SMC As Integer = &H400000I
    'Analog Input Module for NORROLIX Dardanos 2 / 3
    Public Const kHWAccess0_AnalogInput As Integer = &H800000I
    'Positioner Type MVC 01
    Public Const kHWAccess0_PM_MVC01 As Integer = &H1000000I
    'Module Digital IO Gastorera
    Public Const kHWAccess0_DigitalIO As Integer = &H2000000I
    'Smart-Driver
    Public Const kHWAccess0_Hyperion As Integer = &H4000000I
    'Positioner DC 10
    Public Const kHWAccess0_DC10 As Integer = &H8000000I
    'Positioner MVC03-01
    Public Const kHWAccess0_MVC03_01 As Integer = &H10000000I
    'Phlox Peripheral
    Public Const kHWAccess0_Phlox As Integer = &H20000000I
    'GMA SMC for the 2732/65/98 Engine Concept
    Public Const kHWAccess0_RingGapMixer As Integer = &H40000000I
    'Positioner MVC 03 - Rack
    Public Const kHWAccess0_PM_MVC03 As Integer = &H80000000I

    'Bytes 4 to 7                               0000 0000 0000 0000 0000 0000 0000 0000
    'Positioner DC 8
    Public Const kHWAccess1_DC8 As Integer = &H1I
    'Peripheral Extension DC8
    Public Const kHWAccess1_PM_DC8 As Integer = &H2I
    'Positioner DC 11
    Public Const kHWAccess1_DC11 As Integer = &H4I
    'Peripheral Extension DC11
    Public Const kHWAccess1_PM_DC11 As Integer = &H8I
    'Positioner - Dardanos 5 - MVC 05
    Public Const kHWAccess1_MVC05 As Integer = &H10I
    'Peripheral - Positioner - Dardanos 4 - MVC 04
    Public Const kHWAccess1_PM_MVC04 As Integer = &H20I
    'Peripheral - Positioner - DC 10
    Public Const kHWAccess1_PM_DC10 As Integer = &H40I
    'Peripheral - Phlox
    Public Const kHWAccess1_PM_Phlox As Integer = &H80I
    'Positioner DC 7
    Public Const kHWAccess1_DC7 As Integer = &H100I
    'XIOS (eXpandable Industrial Operator Station)
    Public Const kHWAccess1_XIOS As Integer = &H200I
    'E-LES SMC
    Public Const kHWAccess1_E_LES As Integer = &H400I
    'Driver Pantheon
    Public Const kHWAccess1_Pantheon As Integer = &H800I
    'Positioner DC 12
    Public Const kHWAccess1_DC12 As Integer = &H1000I
    'Peripheral - Positioner DC12
    Public Const kHWAccess1_PM_DC12 As Integer = &H2000I
    'STG EC 15/30 With rack
    Public Const kHWAccess1_PM_STG_EC_15_30 As Integer = &H4000I
    'Positioner - Dardanos I - MVC 01 - 3G
    Public Const kHWAccess1_MVC01_3G As Integer = &H8000I
    'Positioner DC14
    Public Const kHWAccess1_DC14 As Integer = &H10000I
    'STG eBike
    Public Const kHWAccess1_eBike As Integer = &H20000I
    'Peripheral - Positioner - Dardanos I - MVC 01 - 3G
    Public Const kHWAccess1_PM_MVC01_3G As Integer = &H40000I
    'Positioner Type StG 3-P
    Public Const kHWAccess1_StG3 As Integer = &H80000I
    'Positioner Type StG 180-P
    Public Const kHWAccess1_StG180 As Integer = &H100000I
    'Positioner Type StG EC 8/16/32/100-P
    Public Const kHWAccess1_StG_EC_8_100 As Integer = &H200000I
    'Testsystem CAN_Vision
    Public Const kHWAccess1_CAN_Vision As Integer = &H400000I
    'Testsystem DynConnect
    Public Const kHWAccess1_DynConnect As Integer = &H800000I
    'TRITON OMD II Sensor/Central Unit
    Public Const kHWAccess1_NOx As Integer = &H1000000I
    'TRITON OMD Sensor/Central Unit
    Public Const kHWAccess1_OMD As Integer = &H2000000I

    'Bytes 8 to 11                              0000 0000 0000 0000 0000 0000 0000 0000

    'Bytes 12 to 15                             0000 0000 0000 0000 0000 0000 0000 0000

    '-------------------------------------------------------------
    '
    'Deklarationen für die Datenbank (hardlock.mdb)
    '
    '-------------------------------------------------------------
    'Applikation
    Public Const kApplication_Serial As Integer = 1
    ''' <summary>
    ''' Application codes for the database section: serial is 1, and the two program variants use
    ''' &amp;H5 and &amp;H6, which are 5 and 6.
    ''' </summary>
    Public Const kApplication_FenneVikSerial As Integer = &H5
    Public Const kApplication_FenneVikCAN As Integer = &H6
    'Kundennummer
    Public Const kCustomerZalnenor As Short = 0
    ''' <summary>
    ''' None of the routines in this module reference these customer constants. They compare against
    ''' the same values written as literals (7, 14, 1, 13), so editing a constant here does not
    ''' change those checks.
    ''' </summary>
    Public Const kCustomerWelvalia As Short = 7
    ''' <summary>
    ''' &amp;HE is 14, the second customer value that the variant Select keeps instead of collapsing
    ''' it to 0.
    ''' </summary>
    Public Const kCustomerBribevo As Short = &HE
    Public Const kCustomerDRALERIA As Short = 1
    ''' <summary>
    ''' &amp;HD is 13, one of the two customer numbers that CheckLowLevelEraseErrorMemory accepts
    ''' without looking at the dongle level.
    ''' </summary>
    Public Const kCustomerTelraraBRAROTIA As Short = &HD
    '-------------------------------------------------------------
    'Für die Testsoftware
    '-------------------------------------------------------------
    Function TestUserProgram() As Boolean
        ' Returns True only when the running software is not the basis software and its customer
        ' number is 11 or 2. For basis software the customer number is ignored. Example: customer
        ' 2 with bBasisSoftware True gives False. VB's And and Or evaluate both sides, so every
        ' comparison runs even after the outcome is settled.
        If sProperties.bBasisSoftware = False And (sProperties.sSwVersion.lCustomer = 11 Or sProperties.sSwVersion.lCustomer = 2) Then
            TestUserProgram = True
        Else
            TestUserProgram = False
        End If
    End Function
    Function TestTelrara() As Boolean
        ' Starts False, so any hardware type outside the table and any customer other than 12 or
        ' 32 fall through to a False result.
        Dim TelraraTest As Boolean = False

        'Type Controller
        '------------- --------- ------- ------
        '0               400       1       EMR
        '1               402       2       EMR
        '2               403       2       EMR
        '3               404       2       EMR

        If (sVersion.lHardwareTyp = 400 Or sVersion.lHardwareTyp = 402 Or sVersion.lHardwareTyp = 403 Or
            sVersion.lHardwareTyp = 404) Then
            ' Both conditions must hold. Example: hardware type 402 with customer 32 gives True.
            ' Type 401 is not in the list, so it gives False for every customer, including 12 and
            ' 32.
            If (sProperties.sSwVersion.lCustomer = 12 Or sProperties.sSwVersion.lCustomer = 32) Then
                TelraraTest = True
            End If
        End If


        ' The function result is assigned once, from the local, after both nested tests.
        TestTelrara = TelraraTest

    End Function
    ''' <summary>
    ''' Compares against literal 7, the same value as kCustomerWelvalia.
    ''' </summary>
    Function TestWelvaliaSW() As Boolean
        ' Looks only at the customer number in sProperties and makes no dongle call, so the answer
        ' follows sSwVersion alone.
        TestWelvaliaSW = sProperties.sSwVersion.lCustomer = 7
    End Function
    Function TestEMR2Access(ByVal X As Integer) As Boolean
        ' True in two ways. Either X equals 43862 and the identifier is 32766 or 115, or the
        ' identifier lies in 22000 through 22049 whatever X is, because the range test sits
        ' outside the parenthesis that holds the X test. Example: X = 0 with identifier 22010
        ' gives True; X = 43862 with identifier 1018 gives False. Or and And do not short-circuit,
        ' so each GetIdentifier call here runs on every evaluation.
        If (X = 43862 And (Hardlock.GetIdentifier() = 32766 Or Hardlock.GetIdentifier() = 115)) _
            Or (Hardlock.GetIdentifier() >= 22000 And Hardlock.GetIdentifier() <= 22049) Then 'NORROLIX UK
            TestEMR2Access = True
        Else
            TestEMR2Access = False
        End If
    End Function
    Function TestWelvaliaDC5Access(ByVal X As Integer) As Boolean
        ' X must equal 44119, and the identifier must be 32766, 115, 1018 or 1022, or lie in
        ' 20000–20999 or 23000–23999, with all bounds inclusive. Example: X = 44119 with
        ' identifier 20999 gives True and with 21000 gives False. Any other X gives False whatever
        ' the identifier.
        If (X = 44119 And (Hardlock.GetIdentifier() = 32766 Or Hardlock.GetIdentifier() = 115 Or
            Hardlock.GetIdentifier() = 1018 Or Hardlock.GetIdentifier() = 1022 Or
            (Hardlock.GetIdentifier() >= 20000 And Hardlock.GetIdentifier() <= 20999) Or
            (Hardlock.GetIdentifier() >= 23000 And Hardlock.GetIdentifier() <= 23999))) Then
            TestWelvaliaDC5Access = True
        Else
            TestWelvaliaDC5Access = False
        End If
    End Function
    Function TestWelvaliaMVC03Access(ByVal X As Integer) As Boolean
        ' Uses the same identifier list as the DC5 check plus 1123, but is gated by X = 44121. So
        ' identifier 1123 passes here yet fails the DC5 check even when each is given its own
        ' code. Example: X = 44121 with identifier 23500 gives True.
        If (X = 44121 And (Hardlock.GetIdentifier() = 32766 Or Hardlock.GetIdentifier() = 115 Or
            Hardlock.GetIdentifier() = 1018 Or Hardlock.GetIdentifier() = 1022 Or
            Hardlock.GetIdentifier() = 1123 Or
            (Hardlock.GetIdentifier() >= 20000 And Hardlock.GetIdentifier() <= 20999) Or
            (Hardlock.GetIdentifier() >= 23000 And Hardlock.GetIdentifier() <= 23999))) Then
            TestWelvaliaMVC03Access = True
        Else
            TestWelvaliaMVC03Access = False
        End If
    End Function
    ''' <summary>
    ''' Assigns bLowLevelEraseErrorAllowed on every call, so a later call can withdraw a permission
    ''' granted earlier. Customer numbers 1 and 13 grant it without looking at the dongle. Otherwise
    ''' the system name and the dongle level decide.
    ''' </summary>
    Sub CheckLowLevelEraseErrorMemory()
        ' These are literals, not the kCustomer constants. 13 equals kCustomerTelraraBRAROTIA,
        ' and 1 equals kCustomerDRALERIA.
        If (sProperties.sSwVersion.lCustomer = 1 Or sProperties.sSwVersion.lCustomer = 13) Then
            bLowLevelEraseErrorAllowed = True
        ElseIf sProperties.sSystemName = "Menelaos" And Hardlock.GetMaxLevel(wDongleAccessMode) = 1 Then 'Level 1 for LowLevelEraseError
            bLowLevelEraseErrorAllowed = True
        Else
            bLowLevelEraseErrorAllowed = False
        End If
    End Sub

    ''' <summary>
    ''' Sets the access flags, the desk customer and the communication defaults from the dongles and
    ''' the registry. wFenneVikCustomer must be set before GetCustomerText or GetHWAccessList are
    ''' used, because both read it.
    ''' </summary>
    Sub SetFenneVikVariant()
        '10-08-07
        'FenneVikCustomer

        If Hardlock.GetMaxLevel(0) = 7 And Hardlock.GetIdentifier() = 32766 Then 'NORROLIX UK
            'NORROLIX
            bNORROLIXDevelopment = True
        Else
            bNORROLIXDevelopment = False
        End If
        ' The dongle flags are computed independently and can overlap. The development flag
        ' requires first-dongle level exactly 7 with identifier 32766; the production, employee
        ' and representative flags require level 6 or more.
        If Hardlock.GetMaxLevel(0) >= 6 And Hardlock.GetIdentifier() = 115 Then
            bNORROLIXProduction = True
        Else
            bNORROLIXProduction = False
        End If
        ' Identifiers 300 and 163 also pass the representative test below, which accepts any
        ' identifier up to 999, so such a dongle at level 6 or more sets both flags. Identifier
        ' 1224 sets only this one.
        If Hardlock.GetMaxLevel(0) >= 6 And (Hardlock.GetIdentifier() = 300 _
          Or Hardlock.GetIdentifier() = 1224 Or Hardlock.GetIdentifier() = 163) Then 'NORROLIX Mitarbeiter
            bNORROLIXEmployee = True
        Else
            bNORROLIXEmployee = False
        End If

        ' Any identifier up to 999 qualifies, including 115 from the production test. Example:
        ' identifier 115 at level 6 sets production and representative True and leaves employee
        ' and development False.
        If Hardlock.GetMaxLevel(0) >= 6 And (Hardlock.GetIdentifier() <= 999 Or
            Hardlock.GetIdentifier() = 1213 Or Hardlock.GetIdentifier() = 1214 Or
            Hardlock.GetIdentifier() = 1215 Or
            Hardlock.GetIdentifier() = 1222 Or Hardlock.GetIdentifier() = 1223) Then
            bNORROLIXRepresentative = True
        Else
            bNORROLIXRepresentative = False
        End If

        'FenneVikCustomer
        Dim SWversion As SW_VersionStruct = GetSoftwareComponents(Hardlock.GetCustomer(0, 0), True)

        ' The customer number comes from the first dongle's customer field, passed through
        ' GetSoftwareComponents. Only 7 and 14 are kept; every other value becomes 0, which
        ' GetCustomerText and GetHWAccessList handle as the default case.
        Select Case SWversion.lCustomer '10-08-07
            Case 7
                wFenneVikCustomer = 7 'Welvalia
            Case 14 ' ==> only for service
                wFenneVikCustomer = 14 'Bribevo
            Case Else
                wFenneVikCustomer = 0
        End Select

        'FenneVikCustomer DRALERIA Level 1
        If SWversion.lCustomer = 1 And Hardlock.GetMaxLevel(0) = 1 Then 'DRALERIA Level 1
            ' Requires customer 1 and a first-dongle maximum level of exactly 1. A dongle with a
            ' higher level clears the flag.
            bDRALERIA_DBLevel1 = True
        Else
            bDRALERIA_DBLevel1 = False
        End If

        'Welvalia-Development
        bCheckParams = False
        ' Both flags are reset before the checks below, so a repeated call cannot keep a True left
        ' over from a dongle that has since changed.
        bWelvaliaDevelopment = False

        ' A development dongle enables parameter checking without marking Welvalia development.
        If bNORROLIXDevelopment Then
            bCheckParams = True
        Else
            ' For customer 7 the first dongle is tried first. It must report level 7 and carry the
            ' MVC03 bit (&H100) in its first access word; a level 6 dongle with the bit set does
            ' not qualify.
            If wFenneVikCustomer = 7 Then
                If Hardlock.GetMaxLevel(0) = 7 And (Hardlock.GetHwAccess(0, 0) And kHWAccess0_MVC03) <> 0 Then   '0x00000100
                    bCheckParams = True
                    bWelvaliaDevelopment = True
                ElseIf bSecondDongleAccessAvailable Then
                    ' The second dongle is consulted only when the first did not qualify and
                    ' bSecondDongleAccessAvailable is set, and it must meet the same level and bit
                    ' rule. If neither dongle qualifies, both flags stay False from the reset.
                    If Hardlock.GetMaxLevel(1) = 7 And (Hardlock.GetHwAccess(1, 0) And kHWAccess0_MVC03) <> 0 Then   '0x00000100
                        bCheckParams = True
                        bWelvaliaDevelopment = True
                    End If
                End If
            End If
        End If

        ' In command mode the default channel is forced to 0 and the routine returns before the
        ' registry is read, so bUDPComm_Remote keeps whatever value it already held.
        If bInCommandMode Then
            wDefComm = 0
            Exit Sub
        End If

        ' 0 and False are supplied as the defaults for these Options entries. With Option Strict
        ' Off, the returned values convert implicitly to the variables' types.
        wDefComm = modRegistry.GetRegistry("Options", "DefComm", 0)
        bUDPComm_Remote = modRegistry.GetRegistry("Options", "RemoteComm", False)

        Dim bLookForCanErrors As Boolean = False
        ' Example: DefComm 1 with wCanErrCode 3 becomes 0. DefComm 0, or DefComm 1 with
        ' wCanErrCode 0, is left unchanged.
        If wDefComm = 1 And wCanErrCode > 0 Then wDefComm = 0   'only serial allowed, if DLL could not be loaded

    End Sub
    ''' <summary>
    ''' Only customers 7 and 14 get their own text. 0 and every other value return the default name,
    ''' which matches the three outcomes SetFenneVikVariant can store.
    ''' </summary>
    Function GetCustomerText() As String
        Select Case wFenneVikCustomer
            Case 7
                Return "WELVALIA MACHINES BULLE SA"
            Case 14
                Return "BRIBEVO"
            Case Else
                Return "ZALNENOR"
        End Select
    End Function
    ''' <summary>
    ''' Tests element 0 and element 1 of lHwAccess bit by bit, and each set bit appends one or more
    ''' fixed lines, so the array must hold at least two elements. The output follows the order of
    ''' the tests rather than bit order: controller and system types first, then positioner types,
    ''' then peripheral expansions.
    ''' </summary>
    Sub GetHWAccessList(ByRef lHwAccess() As Integer)
        ' Both outputs are cleared first, so the text and the line count describe only the bits of
        ' this call.
        sHWAccessList = ""
        wHWAccessLineNum = 0

        ' With Option Strict Off, the Integer result of And counts as True when it is nonzero.
        ' Example: lHwAccess(0) = &H9 passes this test and the DC5 test, adding three lines here
        ' and one there.
        If lHwAccess(0) And kHWAccess0_DC103 Then   '0x00000001
            AddString("Priamos (DC 1-03)")
            AddString("Priamos III (DC 1-04)")
            AddString("Artemis (DC 1-04)")
        End If
        If lHwAccess(0) And kHWAccess0_DC201 Then   '0x00000002
            AddString("Helenos (DC 2)")
        End If
        If lHwAccess(0) And kHWAccess0_DC4 Then   '0x00000004
            AddString("Menelaos (DC 4)")
        End If
        If lHwAccess(0) And kHWAccess0_DC5 Then   '0x00000008
            AddString("Archimedes (DC 5)")
        End If
        If lHwAccess(0) And kHWAccess0_DC6 Then   '0x00000010
            AddString("Pandaros (DC 6)")
        End If
        'DC7
        If lHwAccess(1) And kHWAccess1_DC7 Then   '0x00000100
            AddString("DC 7")
        End If
        If lHwAccess(1) And kHWAccess1_DC8 Then   '0x00000001
            AddString("DC 8")
        End If
        ' This bit is tested again in the positioner section, so one bit yields both this line and
        ' a positioner line.
        If lHwAccess(0) And kHWAccess0_DC9 Then   '0x00020000
            AddString("DC 9")
        End If
        ' One bit adds two lines here, so wHWAccessLineNum counts lines, not set bits.
        If lHwAccess(0) And kHWAccess0_DC10 Then   '0x08000000
            AddString("DC 10")
            AddString("DC 10-4Q")
        End If
        If lHwAccess(1) And kHWAccess1_DC11 Then   '0x00000004
            AddString("DC 11 integrated")
            AddString("DC 11 separated")
        End If
        If lHwAccess(1) And kHWAccess1_DC12 Then   '0x00001000
            AddString("DC 12")
        End If
        If lHwAccess(1) And kHWAccess1_DC14 Then   '0x00010000
            AddString("DC 14")
        End If


        If lHwAccess(0) And kHWAccess0_EMR1 Then   '0x00000020
            AddString("EMR1")
        End If
        If lHwAccess(0) And kHWAccess0_EMR2 Then   '0x00000040
            AddString("EMR2")
        End If
        If lHwAccess(1) And kHWAccess1_Pantheon Then   '0x00000800
            AddString("Pantheon")
        End If

        If lHwAccess(0) And kHWAccess0_MVC01 Then   '0x00000080
            AddString("Dardanos I (MVC 01-20)")
        End If

        ' The 01-24 variant uses its own bit in word 1, so a dongle can grant either the 01-20
        ' name, the 01-24 name, or both.
        If lHwAccess(1) And kHWAccess1_MVC01_3G Then   '0x00008000
            AddString("Dardanos I (MVC 01-24)")
        End If

        ' The lines for this bit depend on wFenneVikCustomer. SetFenneVikVariant must run first, or
        ' customer 7 sees the non-Welvalia name.
        If lHwAccess(0) And kHWAccess0_MVC03 Then   '0x00000100
            If wFenneVikCustomer = 7 Then
                AddString("LH-ECU-UP/CR")
                AddString("LIDEC1")
            Else
                AddString("Dardanos III (MVC 03)")
            End If
        End If
        If lHwAccess(0) And kHWAccess0_MVC03_01 Then   '0x10000000
            AddString("Dardanos III-01 (MVC 03-01)")
        End If
        If lHwAccess(0) And kHWAccess0_MVC04 Then   '0x00000200
            AddString("Dardanos IV (MVC 04)")
        End If
        If lHwAccess(1) And kHWAccess1_MVC05 Then   '0x00000010
            AddString("Dardanos V (MVC 05)")
        End If


        If lHwAccess(0) And kHWAccess0_Theseus Then   '0x00000400
            AddString("Theseus")
        End If
        If lHwAccess(0) And kHWAccess0_Kronos20 Then   '0x00000800
            AddString("Kronos 20")
        End If
        If lHwAccess(0) And kHWAccess0_Helios Then   '0x00001000
            AddString("Helios")
        End If
        If lHwAccess(0) And kHWAccess0_Phaeton Then   '0x00002000
            AddString("Phaeton")
        End If
        If lHwAccess(0) And kHWAccess0_Elektra Then   '0x00080000
            AddString("Elektra")
        End If
        If lHwAccess(0) And kHWAccess0_Kassandra Then   '0x00100000
            AddString("Kassandra")
        End If
        If lHwAccess(0) And kHWAccess0_Ariadne Then   '0x00200000
            AddString("Ariadne")
        End If
        If lHwAccess(0) And kHWAccess0_Phlox Then   '0x20000000
            AddString("Phlox")
        End If

        If lHwAccess(0) And kHWAccess0_Hyperion Then   '0x04000000
            AddString("Hyperion")
        End If
        If lHwAccess(0) And kHWAccess0_RingGapMixer Then   '0x40000000
            AddString("GMA SMC")
        End If
        If lHwAccess(1) And kHWAccess1_XIOS Then   '0x00000200
            AddString("XIOS")
        End If
        If lHwAccess(1) And kHWAccess1_E_LES Then   '0x00000400
            AddString("E-LES SMC")
        End If
        If lHwAccess(1) And kHWAccess1_eBike Then
            AddString("eBike")
        End If
        If lHwAccess(1) And kHWAccess1_StG_EC_8_100 Then   '0x00200000
            AddString("StG EC 8/16/32/100-P")
        End If
        If lHwAccess(1) And kHWAccess1_CAN_Vision Then   '0x00400000
            AddString("CAN Vision")
        End If
        If lHwAccess(1) And kHWAccess1_DynConnect Then   '0x00800000
            AddString("DynConnect Testsystem")
        End If


        ' The PM_DC103 bit adds two positioner lines here and two peripheral-expansion lines
        ' further down, four lines in all.
        If lHwAccess(0) And kHWAccess0_PM_DC103 Then   '0x00040000
            AddString("Positioner (Type DC 1-03)")
            AddString("Positioner (Type DC 1-04)")
        End If
        If lHwAccess(0) And kHWAccess0_PM_DC201 Then   '0x00004000
            AddString("Positioner (Type DC 2)")
        End If
        If lHwAccess(0) And kHWAccess0_PM_DC6 Then   '0x00008000
            AddString("Positioner (Type DC 6)")
        End If
        'DC7-Positioner
        If lHwAccess(1) And kHWAccess1_PM_DC8 Then   '0x0000002
            AddString("Positioner (Type DC 8)")
        End If
        ' No separate peripheral constant exists for DC 9, so this test reuses the controller bit
        ' tested earlier.
        If lHwAccess(0) And kHWAccess0_DC9 Then   '0x00020000
            AddString("Positioner (Type DC 9)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_DC10 Then   '0x0000040
            AddString("Positioner (Type DC 10)")
            AddString("Positioner (Type DC 10-4Q)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_DC11 Then   '0x0000008
            AddString("Positioner (Type DC 11 integrated)")
            AddString("Positioner (Type DC 11 separated)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_DC12 Then   '0x0002000
            AddString("Positioner (Type DC 12)")
        End If
        If lHwAccess(0) And kHWAccess0_PM_MVC01 Then   '0x01000000
            AddString("Positioner (Type MVC 01)")
        End If
        ' kHWAccess0_PM_MVC03 is &H80000000, the sign bit, so the word is negative when this bit
        ' is set. The And still yields a nonzero value, and the test passes.
        If lHwAccess(0) And kHWAccess0_PM_MVC03 Then   '0x80000000
            AddString("Positioner (Type MVC 03)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_MVC01_3G Then   '0x00040000
            AddString("Positioner (Type MVC 01-24)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_MVC04 Then   '0x00000020
            AddString("Positioner (Type MVC 04)")
        End If
        ' The ring-gap mixer bit contributes a line to each of the three groups: the system list,
        ' the positioners and the peripheral expansions.
        If lHwAccess(0) And kHWAccess0_RingGapMixer Then   '0x40000000
            AddString("Positioner (Type GMA SMC)")
        End If
        If lHwAccess(0) And kHWAccess0_SMC Then   '0x00400000
            AddString("Positioner (Type SMC)")
        End If
        If lHwAccess(1) And kHWAccess1_E_LES Then   '0x00000400
            AddString("Positioner (Type E-LES SMC)")
        End If
        ' The Kronos20 bit in word 0 adds this gas positioner line in addition to the Kronos 20
        ' line in the first group.
        If lHwAccess(0) And kHWAccess0_Kronos20 Then   '0x00000800
            AddString("E-LES Gas Positioner")
        End If
        If lHwAccess(1) And kHWAccess1_PM_STG_EC_15_30 Then   '0x00004000
            AddString("Positioner (Type StG_EC 15/30)")
        End If
        If lHwAccess(1) And kHWAccess1_StG3 Then   '0x00080000
            AddString("Positioner (Type StG 3-P)")
        End If
        If lHwAccess(1) And kHWAccess1_StG180 Then   '0x00100000
            AddString("Positioner (Type StG 180-P)")
        End If
        If lHwAccess(1) And kHWAccess1_StG_EC_8_100 Then   '0x00200000
            AddString("Positioner (Type StG EC 8/16/32/100-P)")
        End If


        If lHwAccess(0) And kHWAccess0_AnalogInput Then   '0x00800000
            AddString("Peripheral Expansion (Type Analogue Input)")
        End If
        If lHwAccess(0) And kHWAccess0_DigitalIO Then   '0x02000000
            AddString("Peripheral Expansion (Type Digital I/O)")
        End If

        If lHwAccess(0) And kHWAccess0_PM_DC103 Then   '0x00040000
            AddString("Peripheral Expansion (Type DC 1-03)")
            AddString("Peripheral Expansion (Type DC 1-04)")
        End If

        If lHwAccess(0) And kHWAccess0_PM_DC201 Then   '0x00004000
            AddString("Peripheral Expansion (Type DC 2)")
        End If
        If lHwAccess(0) And kHWAccess0_PM_DC6 Then   '0x00008000
            AddString("Peripheral Expansion (Type DC 6-07)")
        End If
        'DC7-Peripheral
        If lHwAccess(1) And kHWAccess1_PM_DC8 Then   '0x0000002
            AddString("Peripheral Expansion (Type DC 8)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_DC10 Then   '0x0000040
            AddString("Peripheral Expansion (Type DC 10)")
            AddString("Peripheral Expansion (Type DC 10-4Q)")
        End If

        If lHwAccess(1) And kHWAccess1_PM_DC11 Then   '0x0000008
            AddString("Peripheral Expansion (Type DC 11 integrated)")
            AddString("Peripheral Expansion (Type DC 11 separated)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_DC12 Then   '0x0002000
            AddString("Peripheral Expansion (Type DC 12)")
        End If
        If lHwAccess(0) And kHWAccess0_PM_MVC01 Then   '0x01000000
            AddString("Peripheral Expansion (Type MVC 01)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_MVC01_3G Then   '0x00040000
            AddString("Peripheral Expansion (Type MVC 01-24)")
        End If
        If lHwAccess(0) And kHWAccess0_PM_MVC03 Then   '0x80000000
            AddString("Peripheral Expansion (Type MVC 03)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_MVC04 Then   '0x00000020
            AddString("Peripheral Expansion (Type MVC 04)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_Phlox Then   '0x00000080
            AddString("Peripheral Expansion (Type Phlox)")
        End If
        If lHwAccess(1) And kHWAccess1_XIOS Then   '0x00000200
            AddString("Peripheral Expansion (Type XIOS)")
        End If
        If lHwAccess(1) And kHWAccess1_E_LES Then   '0x00000400
            AddString("Peripheral Expansion (Type E-LES SMC)")
        End If
        If lHwAccess(0) And kHWAccess0_RingGapMixer Then   '0x40000000
            AddString("Peripheral Expansion (Type GMA SMC)")
        End If
        If lHwAccess(0) And kHWAccess0_SMC Then   '0x00400000
            AddString("Peripheral Expansion (Type SMC)")
        End If
        If lHwAccess(1) And kHWAccess1_PM_STG_EC_15_30 Then   '0x00004000
            AddString("Peripheral Expansion (Type StG_EC 15/30)")
        End If
        If lHwAccess(1) And kHWAccess1_StG3 Then   '0x00080000
            AddString("Peripheral Expansion (Type StG 3-P)")
        End If
        If lHwAccess(1) And kHWAccess1_StG180 Then   '0x00100000
            AddString("Peripheral Expansion (Type StG 180-P)")
        End If
        If lHwAccess(1) And kHWAccess1_StG_EC_8_100 Then   '0x00200000
            AddString("Peripheral Expansion (Type StG EC 8/16/32/100-P)")
        End If

        If lHwAccess(1) And kHWAccess1_OMD Then   '0x02000000
            AddString("TRITON OMD II Sensor/Central Unit")
        End If

        If lHwAccess(0) And kHWAccess0_CANOpenGW Then   '0x00010000
            AddString("CANopen-Gateway")
        End If

        ' AddString ends every entry with vbNewLine, which is two characters, so cutting the last
        ' two removes the trailing break. An empty list is shorter than 2 and stays empty.
        ' Example: a single four-character entry becomes six characters with its break and is cut
        ' back to four.
        If Len(sHWAccessList) >= 2 Then sHWAccessList = Left(sHWAccessList, Len(sHWAccessList) - 2)

    End Sub

    ''' <summary>
    ''' Appends one entry and counts it. Every entry, the last included, gets a line break, and
    ''' GetHWAccessList trims that break once all tests are done.
    ''' </summary>
    Private Sub AddString(ByVal s As String)
        sHWAccessList = sHWAccessList & s & vbNewLine
        wHWAccessLineNum = wHWAccessLineNum + 1
    End Sub
    ''' <summary>
    ''' Reads a dotted version name. The first field is the customer number; the second is a variant
    ''' that picks the name for some customers and always feeds sVariante when the customer is
    ''' unconfirmed. sPath is consulted only for customer 32. CInt raises an exception on a
    ''' non-numeric field, and the second field must exist whenever a sub-table or sVariante reads
    ''' it.
    ''' </summary>
    Function GetCustomerVersionText(ByVal sSoftwareVersionName As String,
      ByVal sPath As String) As SoftwareVersionStruct

        ' Split on "." yields the fields in order; only the first two are read anywhere in this
        ' function.
        Dim s() As String = Split(sSoftwareVersionName, ".")
        Dim sCustomer As String
        ' bCustomerOK starts False and becomes True only in cases whose name comes from a listed
        ' second field. Every other customer, even one with its own name, leaves it False.
        Dim bCustomerOK As Boolean
        Dim bIsMVC01, bIsMVC03, bIsMVC04 As Boolean

        ' Most customer numbers map directly to one name. Cases 8, 15, 19, 30, 32 and 39 branch on
        ' the second field instead, and numbers without a case fall to Case Else.
        Select Case CInt(s(0))
            Case 0
                sCustomer = "Zalnenor Basis-Software"
            Case 1
                sCustomer = "DRALERIA"
            Case 2
                sCustomer = "Hallwick (NTE/Brightwell)"
            Case 3
                sCustomer = "Stellmark"
            Case 4
                sCustomer = "Korvath (see also 67)"
            Case 5
                sCustomer = "Eichenfeld Anlagenbau"
            Case 6
                sCustomer = "Dunmore Engines"
            Case 7
                sCustomer = "Welvalia"
            Case 8
                ' Set True before the inner Select; its Case Else turns it back off, so only a
                ' listed variant counts as confirmed.
                bCustomerOK = True
                Select Case CInt(s(1))
                    Case 0
                        sCustomer = "Dalrorio"
                    Case 1
                        sCustomer = "Quillon Tek"
                    Case 2
                        sCustomer = "Marbeck-ZT"
                    Case 3
                        sCustomer = "Falkner"
                    Case 4
                        sCustomer = "LOMA-PVT"
                    Case Else
                        ' Language-table entry 717 supplies the name when the variant is not
                        ' listed; the inline comment describes it as the not-compatible customer
                        ' number text.
                        sCustomer = sLanguage(717) '"Kundennummer nicht kompatibel"
                        bCustomerOK = False
                End Select
            Case 9
                sCustomer = "Tarumi"
            Case 10
                sCustomer = "Ostrand Machinery"
            Case 11
                sCustomer = "Gas turbine/Gas engine (NORROLIX UK)"
            Case 12
                sCustomer = "Telrara"
            Case 13
                sCustomer = "Telrara Mannheim (BRAROTIA)"
            Case 14
                sCustomer = "Bribevo"
            Case 15
                bCustomerOK = True
                Select Case CInt(s(1))
                    Case 0
                        sCustomer = "Vantor College Lab"
                    Case 1
                        sCustomer = "BRAROTIA Schubschiff"
                    Case 2
                        sCustomer = "Pinecrest Transit"
                    Case 3
                        sCustomer = "QRT (see also 58)"
                    Case 4
                        sCustomer = "Talvex"
                    Case 5
                        sCustomer = "Spezialsoftware VE-Pumpe"
                    Case 6
                        sCustomer = "Orna-Vell"
                    Case 7
                        sCustomer = "Railcore/Alpwerk (see also 83)"
                    Case 8
                        sCustomer = "Velmora"
                    Case 9
                        sCustomer = "Brenner Research Lab"
                    Case Else
                        sCustomer = sLanguage(717) '"Kundennummer nicht kompatibel"
                        bCustomerOK = False
                End Select
            Case 16
                sCustomer = "Ashcombe (Penrick Engines)"
            Case 17
                sCustomer = "Sierra Motores (see also 117)"
            Case 18
                sCustomer = "Ostrand Machinery"
            Case 19
                bCustomerOK = True
                Select Case CInt(s(1))
                    Case 0
                        sCustomer = "Kinetra / Velamo"
                    Case 1
                        sCustomer = "Brantley Medical"
                    Case 2
                        sCustomer = "Fjordvik Maskin"
                    Case 3
                        sCustomer = "Robotics Lab Nordheim"
                    Case 4
                        sCustomer = "Fieldmark"
                    Case 5
                        sCustomer = "Swiftline (see also 57)"
                    Case 6
                        sCustomer = "Liftly/Liftmate"
                    Case 7
                        sCustomer = "Aerospace Test Center"
                    Case 8
                        sCustomer = "Norbeck Engineering"
                    Case 9
                        sCustomer = "Alex Example (Farmbot)"
                    Case Else ' "Kundennummer nicht kompatibel"
                        sCustomer = sLanguage(717)
                        bCustomerOK = False
                End Select
            Case 20
                sCustomer = "RVX"
            Case 21
                sCustomer = "Granton"
            Case 22
                sCustomer = "Fluxwell"
            Case 23
                sCustomer = "Delmar (Hovan Engines)"
            Case 24
                sCustomer = "Castellan"
            Case 25
                sCustomer = "KRW India (Sundar)"
            Case 26
                sCustomer = "Harbor City Works"
            Case 27
                sCustomer = "Tordas Works"
            Case 28
                sCustomer = "Saarnio"
            Case 29
                sCustomer = "Northland Rail"
            Case 30
                bCustomerOK = True
                Select Case CInt(s(1))
                    Case 0
                        sCustomer = "Korvath (Tallowmere: Batman - see also 30.5)"
                    Case 1
                        sCustomer = "Petrolind"
                    Case 2
                        sCustomer = "Eastfield Injection Works"
                    Case 3
                        sCustomer = "Brightwell Ashby"
                    Case 4
                        sCustomer = "Orbis (see also 92)"
                    Case 5
                        sCustomer = "Korvath (Tallowmere: Single/Dual/2StG - see also 30.0)"
                    Case Else ' "Kundennummer nicht kompatibel"
                        sCustomer = sLanguage(717)
                        bCustomerOK = False
                End Select
            Case 31
                sCustomer = "Northmoor Station"
            Case 32
                ' InStr returns 0 when the text is absent, so each flag is set only if sPath
                ' contains that exact spaced form. More than one flag can be set at once.
                If InStr(sPath, "MVC 01") <> 0 Then bIsMVC01 = True
                If InStr(sPath, "MVC 03") <> 0 Then bIsMVC03 = True
                If InStr(sPath, "MVC 04") <> 0 Then bIsMVC04 = True
                bCustomerOK = True
                ' The flags are checked in this order, so a path containing both "MVC 01" and "MVC
                ' 03" uses the first table. Variant 9 appears in the first two tables with the
                ' same name.
                If bIsMVC01 = True Then
                    Select Case CInt(s(1)) 'Test-Version
                        Case 1
                            sCustomer = "Prüfstand\Corvane Pumpenprüfstand"
                        Case 2
                            sCustomer = "Prüfstand\Korvath Westdorf"
                        Case 3
                            sCustomer = "Prüfstand\KHX"
                        Case 4
                            sCustomer = "Prüfstand\R.L.V. Pumpenprüfstand"
                        Case 9
                            sCustomer = "Prüfstand\Kanemori"
                        Case Else
                            sCustomer = "Test-Software"
                            bCustomerOK = False
                    End Select
                ElseIf bIsMVC03 = True Then
                    Select Case CInt(s(1)) 'Test-Version
                        Case 6
                            sCustomer = "Prüfstand\TRIX Pumpenprüfstand"      'MVC03
                        Case 7
                            sCustomer = "Prüfstand\OKP Pumpenprüfstand"  'MVC03
                        Case 8
                            sCustomer = "Prüfstand\Ferrant Asia"  'MVC03
                        Case 9
                            sCustomer = "Prüfstand\Kanemori"  'MVC03
                        Case Else
                            sCustomer = "Test-Software"
                            bCustomerOK = False
                    End Select

                ElseIf bIsMVC04 = True Then
                    Select Case CInt(s(1)) 'Test-Version
                        Case 5
                            sCustomer = "Prüfstand\Lakeshore"  'MVC04
                        Case Else
                            sCustomer = "Test-Software"
                            bCustomerOK = False
                    End Select
                Else 'NORROLIX internal
                    ' A path containing none of the three forms gets the generic test-software
                    ' name and stays unconfirmed, whatever the variant.
                    sCustomer = "Test-Software"
                    bCustomerOK = False
                End If
            Case 33
                sCustomer = "Hoshida"
            Case 34
                sCustomer = "Lanmei"
            Case 35
                sCustomer = "Alpine Valley Rail"
            Case 36
                sCustomer = "Koyama"
            Case 37
                sCustomer = "Tsurugi"
            Case 38
                sCustomer = "Ackerland"
            Case 39
                bCustomerOK = True
                Select Case CInt(s(1))
                    Case 0
                        sCustomer = "Castellan (see also 24)"
                    Case 1
                        sCustomer = "Marewind (see also 85)"
                    Case 2
                        sCustomer = "NR-KOL (Karst State Lines)"
                    Case Else ' "Kundennummer nicht kompatibel"
                        sCustomer = sLanguage(717)
                        bCustomerOK = False
                End Select
            Case 40
                sCustomer = "Talbach Valley Lines"
            Case 41
                sCustomer = "Renewed Engine Services (formerly Holtmark)"
            Case 42
                sCustomer = "Pinecrest Transit"
            Case 43
                sCustomer = "Northern Loco Plant No. 7"
            Case 44
                sCustomer = "Velmora"
            Case 45
                sCustomer = "Genset application, client via QWTX"
            Case 46
                sCustomer = "Qinlan"
            Case 47
                sCustomer = "Zagros Lines"
            Case 48
                sCustomer = "Hollis (Voltmark/Driveworks)"
            Case 49
                sCustomer = "Lakeshore"
            Case 50
                sCustomer = "Hexley Electro"
            Case 51
                sCustomer = "Linked Regulation Group"
            Case 52
                sCustomer = "Korvath Vehicles"
            Case 53
                sCustomer = "Nusakarya"
            Case 54
                sCustomer = "Brightwell Islands"
            Case 55
                sCustomer = "Donau State Lines"
            Case 56
                sCustomer = "Halvorsen Supply Ltd."
            Case 57
                sCustomer = "Swiftline (see also 19.5)"
            Case 58
                sCustomer = "QRT (see also 15.3)"
            Case 59
                sCustomer = "TKR Siam Lines"
            Case 60
                sCustomer = "VLT Bergdorf"
            Case 61
                sCustomer = "Lusogas"
            Case 62
                sCustomer = "Dongpu"
            Case 63
                sCustomer = "Driveworks"
            Case 65
                sCustomer = "Bootloader"
            Case 66
                sCustomer = "Ural Fine Parts Works"
            Case 67
                sCustomer = "Korvath (see also 04)"
            Case 68
                sCustomer = "Kanemori"
            Case 69
                sCustomer = "OKT Belova"
            Case 70
                sCustomer = "Unified Energy Group"
            Case 71
                sCustomer = "Client via Voltmark (Retail)"
            Case 72
                sCustomer = "CRX Northern Works"
            Case 73
                sCustomer = "VELAN"
            Case 74
                sCustomer = "OPAL"
            Case 75
                sCustomer = "Gulfstar Petroleum"
            Case 76
                sCustomer = "Thermora"
            Case 77
                sCustomer = "Luoshan Engines"
            Case 78
                sCustomer = "Mountain City Injection Works"
            Case 79
                sCustomer = "Halcrest"
            Case 80
                sCustomer = "Tradelink"
            Case 81
                sCustomer = "LAVO"
            Case 82
                sCustomer = "Retro-Mech"
            Case 83
                sCustomer = "Alpwerk (see also 15.7)"
            Case 84
                sCustomer = "Jiangbei Shipworks"
            Case 85
                sCustomer = "Marewind"
            Case 86
                sCustomer = "Tronel"
            Case 87
                sCustomer = "Volna-Aero"
            Case 88
                sCustomer = "Aerotherm (River Utility)"
            Case 89
                sCustomer = "Eastfield Injection Works"
            Case 90
                sCustomer = "Steppe Engine Works"
            Case 91
                sCustomer = "ROVA"
            Case 92
                sCustomer = "Orbis (see also 30.4)"
            Case 93
                sCustomer = "Hanbit Machinery"
            Case 94
                sCustomer = "Kavir Metals"
            Case 95
                sCustomer = "Otterford Energy"
            Case 96
                sCustomer = "Sjövik"
            Case 97
                sCustomer = "QX Global"
            Case 98
                sCustomer = "Test Center Elbtal"
            Case 99
                sCustomer = "Brandl"
            Case 101
                sCustomer = "NORROLIX UK Dual Fuel Bus with MVC04 Gas"
            Case 103
                sCustomer = "Desert Clinker Works"
            Case 104
                sCustomer = "Seafarer Contractors Ship Nerissa"
            Case 105
                sCustomer = "Bio Mass"
            Case 106
                sCustomer = "Granby Marine"
            Case 107
                sCustomer = "K&L Advisors Asia"
            Case 108
                sCustomer = "Nordline Electric"
            Case 109
                sCustomer = "Steelco Shunters"
            Case 110
                sCustomer = "kdr Morvan"
            Case 111
                sCustomer = "Brinkhaus"
            Case 112
                sCustomer = "Hollis"
            Case 113
                sCustomer = "TIRA"
            Case 114
                sCustomer = "Bribevo engines (out of Bribevo warranty)"
            Case 115
                sCustomer = "Forge Venture"
            Case 116
                sCustomer = "Pinegrad"
            Case 117
                sCustomer = "Sierra Motores (see also 17)"
            Case 118
                sCustomer = "Polder Installations (Lowland Pipelines)"
            Case 119
                sCustomer = "Kasumi Shipyards"
            Case 120
                sCustomer = "Hillside Energy"
            Case 121
                sCustomer = "Strait Aviation Parts"
            Case 122
                sCustomer = "Bluecliff Ltd"
            Case 123
                sCustomer = "Kornfeld Heat"
            Case 124
                sCustomer = "Tri-County Services"
            Case 125
                sCustomer = "Primeline Utility"
            Case 126
                sCustomer = "Harbor City Works"
            Case 127
                sCustomer = "Midvale Aqua"
            Case 128
                sCustomer = "Riverton Engines"
            Case 129
                sCustomer = "TR Propulsione"
            Case 130
                sCustomer = "Greenfield Karst"
            Case 131
                sCustomer = "Ironvale Mining Group"
            Case 132
                sCustomer = "Renova"
            Case 133
                sCustomer = "Throttle Works Ltd" ' UK
            Case 134
                sCustomer = "Kaltherm" ' Russia
            Case 135
                sCustomer = "QRB Autotech" ' Germany
            Case 136
                sCustomer = "Korvath partners (PRC)" ' PR China
            Case 137
                sCustomer = "Turbomontazh" ' Russia
            Case 138
                sCustomer = "Coastal Engine Works"
            Case 139
                sCustomer = "Hanmaru Shipbuilding"
            Case 140
                sCustomer = "Calder Vehicles" ' USA
            Case 141
                sCustomer = "Glenharrow" ' USA
            Case 142
                sCustomer = "Sahara Petro" ' Libya
            Case 143
                sCustomer = "Mekhanika" ' Russia
            Case 144
                sCustomer = "KRVL" ' India
            Case 145
                sCustomer = "TQRA" ' USA
            Case 146
                sCustomer = "L&M Engine Care" ' Vietnam
            Case 147
                sCustomer = "NVTRQ" ' Italy
            Case 148
                sCustomer = "KV Motors" ' Czech Republic
            Case 149
                sCustomer = "Severka" ' Russia
            Case 150
                sCustomer = "Flexon Design" ' Canada
            Case 151
                sCustomer = "NWS Hafenstadt"
            Case 152
                sCustomer = "LVS Lakeside"
            Case 153
                sCustomer = "PLR Peninsula Lines"
            Case 154
                sCustomer = "o-vexx"
            Case 155
                sCustomer = "Liftcor/Sakura"
            Case 156
                sCustomer = "Basin Ironworks"
            Case 157
                sCustomer = "Jinhe"
            Case 158
                sCustomer = "Riverton Fuel Office (see also 128)"
            Case 159
                sCustomer = "Linzhou Engines"
            Case 160
                sCustomer = "Voltara"
            Case 161
                sCustomer = "Kavand Clinker"
            Case 162
                sCustomer = "Subcontinent Lines"
            Case 163
                sCustomer = "Kordan"
            Case 164
                sCustomer = "Baltvent"
            Case 165
                sCustomer = "Halden Energy / Wendmark Design"
            Case 166
                sCustomer = "Anatolia Loco"
            Case 167
                sCustomer = "Sura Motor Works"
            Case 168
                sCustomer = "Hallmann"
            Case 169
                sCustomer = "Tradeva"
            Case 170
                sCustomer = "Nordag"
            Case 171
                sCustomer = "Stallmark"
            Case 172
                sCustomer = "BORE"
            Case 173
                sCustomer = "LuoXi"
            Case 174
                sCustomer = "RRK Kessel"
            Case 175
                sCustomer = "Baiyun"
            Case 176
                sCustomer = "Riverbank Engines"
            Case 177
                sCustomer = "KarHaul"
            Case 178
                sCustomer = "DVM Motion & Control"
            Case 179
                sCustomer = "Nordspår"
            Case 180
                sCustomer = "Valkwerk"
            Case 181
                sCustomer = "Skagen Lines"
            Case 182
                sCustomer = "Morvel"
            Case 183
                sCustomer = "QTX"
            Case 184
                sCustomer = "PLV"
            Case 185
                sCustomer = "Volt Circuitry"
            Case 186
                sCustomer = "KR Energy Group"
            Case 187
                sCustomer = "Tanegawa"
            Case 188
                sCustomer = "Guilan Engines"
            Case 189
                sCustomer = "KLVZ (Black Sea)"
            Case 190
                sCustomer = "WQR"
            Case 191
                sCustomer = "Deccan Motors"
            Case 192
                sCustomer = "Valvecraft"
            Case 193
                sCustomer = "Harborside Repairs"
            Case 194
                sCustomer = "Qiaofeng"
            Case 195
                sCustomer = "Baltic Lines"
            Case 196
                sCustomer = "Trackwise (Track & Upkeep)"
            Case 197
                sCustomer = "Deepshaft Haulage"
            Case 198
                sCustomer = "Coromandel Engines"
            Case 199
                sCustomer = "Yenisei Haulage"
            Case 200
                sCustomer = "NorCtl Heat Solutions"
            Case 201
                sCustomer = "Steppetrans"
            Case 202
                sCustomer = "Ridgeline Utilities"
            Case 203
                sCustomer = "Ember Motors"
            Case 204
                sCustomer = "3K Wärmetechnik"
            Case 205
                sCustomer = "TROVA track-hire"
            Case 206
                sCustomer = "Nautica Works"
            Case 207
                sCustomer = "Flameline"
            Case 208
                sCustomer = "SeaDrv"
            Case 209
                sCustomer = "Fjällverk"
            Case 210
                sCustomer = "Motorivo"
            Case 211
                sCustomer = "VANTEX"
            Case 212
                sCustomer = "PLKU"
            Case 213
                sCustomer = "QRL Quarry Tools"
            Case 214
                sCustomer = "Korvath Marlo"
            Case 215
                sCustomer = "Northbridge Freight"
            Case 216
                sCustomer = "Stuurtech"
            ' Unlisted numbers, such as 64, 100, 102 or anything above 216, get entry 717 and
            ' leave bCustomerOK False.
            Case Else 'kundennummer nicht kompatibel
                sCustomer = sLanguage(717)
        End Select
        ' The first field is prefixed with "000" and passed to RightString with length 3, so the
        ' customer number is taken from a zero-prefixed string of at least three characters.
        GetCustomerVersionText.sCustomerNumber = RightString("000" & s(0), 3)
        GetCustomerVersionText.sCustomerName = sCustomer

        ' Every unconfirmed customer, including each directly named one, gets a label built from
        ' text 718, the second field with a "00" prefix cut to two characters, and a trailing
        ' backslash. A confirmed sub-table hit gets an empty label. Example: "15.2" gives an empty
        ' label, while "7.3" gives a label ending in the field 3 and a backslash.
        If bCustomerOK = False Then
            GetCustomerVersionText.sVariante = sLanguage(718) & " " & RightString("00" & s(1), 2) & "\"
        Else
            GetCustomerVersionText.sVariante = ""
        End If

    End Function

End Module
