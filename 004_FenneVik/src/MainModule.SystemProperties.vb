' Turns a device's version record into a SystemPropertyStruct, which tells the rest of the program
' what the connected controller can do and how to reach it. GetSystemProperties first builds the
' hexadecimal hardware/software identifier and the dotted software version text. It then splits
' the software number with GetSoftwareComponents and resets the capability flags, access slots and
' CAN module fields to known defaults. One Select Case on the hardware type number fills in the
' name, flags, processor, platform, access slot values and NORROLIX CAN module type; a few
' branches refine this by customer, variant and change index. Afterwards the processor decides the
' processor family, and bootloaders get a name prefix. Types 210 and 4000 to 4002 read
' Kommunikation.sGovernor and type 2302 calls Hardlock.GetIdentifier, so for those types the
' result also depends on outside state at the time of the call.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Util

Imports System.Text
Imports System.IO
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports C1.Win.C1Command
Imports Hardlock
Imports System.Threading
Imports FenneVik.Kommunikation
Imports System.Reflection
Imports System.Media


Partial Module MainModule

#Region "Hilfsroutinen"
    '-------------------------------------------------------------------------------
    'Sub-Name:      GetSystemProperties
    'Kurzbeschrieb:
    '               Liest aus dem Versionsnamen die Eigenschaften des Systems
    '               Zudem werden alle Protokoll-Schalter initialisiert
    'Kategorisierung:
    'Eingabeparameter:
    '                  sVers as VersionStruct
    '                  bExtendedSoftwareVersion as boolean           
    'Ausgabeparameter: 
    '                  
    'Benötigt:  
    'Setzt:     
    'Aeuderungen:   
    '-------------------------------------------------------------------------------
    Public Function GetSystemProperties(ByRef sVers As VersionStruct, ByVal bExtendedSoftwareVersion As Boolean) As SystemPropertyStruct
        ' Every call creates a new struct, so a result a caller already holds is not changed by a
        ' later call. sVers is passed ByRef but is only read here; the caller's record is never
        ' written. bExtendedSoftwareVersion is used twice: it picks the eight-digit or four-digit
        ' hex layout with its matching dotted format, and it is passed on to
        ' GetSoftwareComponents. The identifier string, the version name and the split components
        ' therefore all follow the same layout.
        Dim sProp As SystemPropertyStruct
        ' Short loop counter, used only to clear access slots 0 to 3 below.
        Dim iVar As Short

        ' The whole body sits in one Try. A failure at any step shows a message box and then falls
        ' through to the Return, so the caller gets a struct filled up to the failing step instead
        ' of an exception. A caller cannot detect a failed build by catching an error.
        Try
            'Struct löschen
            sProp = New SystemPropertyStruct

            ' Initialize runs before the explicit defaults below, and those defaults overwrite
            ' whatever it sets for the listed fields. The clearing loop writes indices 0 to 3 of
            ' lHWAccessType, so the array must hold at least four entries by then. If it holds
            ' fewer, the index error lands in the Catch and the function returns a half-built
            ' struct.
            sProp.Initialize()

            'Hardware Versionsstring
            If bExtendedSoftwareVersion = True Then
                ' Worked example for the extended layout. Hardware type 9370 is hex 249A, which is
                ' already four digits. Software 1234567 is hex 12D687, padded to 0012D687.
                ' Together they give "249A0012D687". The dotted name formats the decimal software
                ' number into 00.00.00, with any extra leading digits kept on the left, so 1234567
                ' becomes "123.45.67".
                sProp.sHwSwVersion = Right("0000" & Hex(sVers.lHardwareTyp), 4) & Right("00000000" & Hex(sVers.lSoftware), 8)
                sProp.sHwSwVersion = sProp.sHwSwVersion.ToUpper
                'Software Versionsstring
                sProp.sSoftwareVersionName = Format(sVers.lSoftware, "00\.00\.00")
            Else
                ' In the short layout only the low four hex digits of the software number survive
                ' Right(…, 4). For example 70000 is hex 11170 and shows as "1170", while 12345 is
                ' hex 3039 and with type 103 (hex 67) gives "00673039". The dotted format 00.0.00
                ' turns 12345 into "12.3.45" and 2345 into "02.3.45". The hardware type is cut to
                ' four hex digits in both layouts.
                sProp.sHwSwVersion = Right("0000" & Hex(sVers.lHardwareTyp), 4) & Right("0000" & Hex(sVers.lSoftware), 4)
                sProp.sHwSwVersion = sProp.sHwSwVersion.ToUpper
                'Software Versionsstring
                sProp.sSoftwareVersionName = Format(sVers.lSoftware, "00\.0\.00")
            End If
            'Versionen zerlegen
            sProp.sSwVersion = GetSoftwareComponents(sVers.lSoftware, bExtendedSoftwareVersion)

            'Bootloader soll verborgen bleiben
            sProp.bBootloader = False
            'Defaults
            sProp.bAutoResetPossible = False
            ' These explicit False values, together with the two set just above, are the baseline
            ' for every case. The cases below almost only switch flags on, so a flag a case does
            ' not mention leaves the function False. bSerialNumber and bUnitConfig are not in this
            ' list, so when no case sets them they keep whatever the new struct and Initialize
            ' left.
            sProp.bHardwareTest = False
            sProp.bBasisSoftware = False
            sProp.bClearOperatingData = False
            sProp.bEFIType = False
            sProp.bGeneratorType = False
            sProp.bClickTestAvailable = False
            sProp.bActuatorAdjustAvailable = False
            sProp.bSetpointAdjustAvailable = False
            sProp.bAcceptanceCodeRequired = False
            sProp.bPortConfigurationVariable = False

            ' Reset here so that only the cases that set it True report their own NORROLIX CAN
            ' type; every other hardware type leaves it False.
            sProp.bNorrolixCanOwnType = False

            'Zugriffstypen weisen darauf hin, wie physisch zugegriffen wird, d.h. CAN-Nummer oder RS232
            For iVar = 0 To 3
                ' No case below writes slot 2 or slot 3, so those two always leave the function as
                ' 0. Cases write slot 0, slot 1 or both. Many test-system and platform entries
                ' write neither, and for them all four slots stay 0.
                sProp.lHWAccessType(iVar) = 0
            Next iVar


            ' A case that assigns neither CAN field keeps module number 0 and eNoType. Examples
            ' are 300, 499, 611 and most positioner, test-system and bootloader entries.
            sProp.wNORROLIXCanModuleTypeNo = 0
            sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eNoType

            ' VB runs only the first Case that matches. The hardware numbers below are all
            ' distinct, so the textual order of the blocks does not change the result. Branches
            ' that test customer, variant or change index read sProp.sSwVersion, which
            ' GetSoftwareComponents filled just above; that split must happen before this Select.
            Select Case sVers.lHardwareTyp
                'Priamos/Priamos III (alt)  undifferenziert/- Standard  (109)
                Case 103
                    ' For type 103, customer 65 sets bBootloader. Variant and change index then
                    ' choose between basis software and the " Standard" suffix. Customer 65 with
                    ' variant 0 and change index 2 gets the suffix, and later the "Bootloader "
                    ' prefix as well. Change index 3 or any non-zero variant sets bBasisSoftware
                    ' instead and keeps the plain name.
                    If sProp.sSwVersion.lCustomer = 65 Then
                        sProp.sSystemName = "Priamos/Priamos III"
                        sProp.bBootloader = True
                        If sProp.sSwVersion.lVariant <> 0 Or sProp.sSwVersion.lChangeIndex >= 3 Then
                            sProp.bBasisSoftware = True
                        Else
                            sProp.sSystemName &= " Standard"
                        End If
                    Else
                        ' Every customer other than 65 gets actuator adjustment for type 103,
                        ' whatever name the chain below picks. The tests run top to bottom and the
                        ' first match sets the name; a pair that matches none of the four tests
                        ' falls to the Else name.
                        sProp.bActuatorAdjustAvailable = True
                        'Priamos III Basis
                        If sProp.sSwVersion.lCustomer = 4 And (sProp.sSwVersion.lVariant = 5 Or sProp.sSwVersion.lVariant = 6) Then
                            ' The parentheses in the test above matter. In VB, And binds tighter
                            ' than Or, so without them "customer 4 and variant 5, or any customer
                            ' with variant 6" would match. As written, only customer 4 with
                            ' variant 5 or 6 takes this name. And and Or do not short-circuit
                            ' here, but both sides are plain comparisons, so that has no effect.
                            sProp.sSystemName = "Priamos III"
                            'Priamos III Dual Fuel
                        ElseIf sProp.sSwVersion.lCustomer = 4 And sProp.sSwVersion.lVariant = 2 Then
                            ' Customer 4 with variant 2 lands here. Customer 4 with variants 5 and
                            ' 6 was caught by the test before. Any other customer 4 variant, for
                            ' example 1 or 3, falls to the Else name.
                            sProp.sSystemName = "Priamos Dual Fuel"
                            'Artemis SCR
                        ElseIf (sProp.sSwVersion.lCustomer = 5 Or sProp.sSwVersion.lCustomer = 6 Or sProp.sSwVersion.lCustomer = 28) And sProp.sSwVersion.lVariant = 2 Then
                            ' Customers 5, 6 and 28 share this name only with variant 2. The
                            ' parentheses make the variant test apply to all three customers.
                            ' Customer 5 with variant 3, for example, falls to the Else.
                            sProp.sSystemName = "Artemis"
                            'Priamos/Priamos III (neu)
                        ElseIf sProp.sSwVersion.lCustomer = 2 And sProp.sSwVersion.lVariant = 2 Then
                            ' Customer 2 with variant 2 gets the same combined name as the
                            ' customer 65 branch, but bBootloader stays False, so this name gets
                            ' no prefix at the end.
                            sProp.sSystemName = "Priamos/Priamos III"
                            'Priamos (alt)
                        Else
                            ' Fallback name for type 103 outside customer 65. Actuator adjustment
                            ' was already set before the chain, so this fallback offers it too.
                            sProp.sSystemName = "Priamos"
                        End If
                    End If
                    'Diverse
                    sProp.eProcessor = eProcTypes.eMC68332
                    ' Every type 103 build, bootloader or not, ends with the MC68332 processor,
                    ' platform eDC103, value 1 in access slot 0 and the DC CAN type. These are set
                    ' after the naming chain, so no sub-branch can skip them.
                    sProp.eHwPlatform = ePlatformTypes.eDC103
                    sProp.lHWAccessType(0) = 1
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'Priamos III StG 180 (111)
                Case 104
                    ' Type 104 never tests customer 65, so it never becomes a bootloader and never
                    ' gets the prefix. Only customer 4 with variants 5 and 6 get their own names;
                    ' every other pair shares the Else name.
                    If sProp.sSwVersion.lCustomer = 4 And sProp.sSwVersion.lVariant = 5 Then
                        sProp.sSystemName = "Priamos III StG 180"
                        'Priamos III Dual Actuator Drive
                    ElseIf sProp.sSwVersion.lCustomer = 4 And sProp.sSwVersion.lVariant = 6 Then
                        sProp.sSystemName = "Priamos III Dual Actuator"
                    Else
                        'Priamos III/Artemis
                        sProp.sSystemName = "Priamos III/Artemis"
                    End If
                    ' Actuator adjustment is set after the name choice, so all three names of type
                    ' 104 offer it. The rest of the block matches the tail of type 103.
                    sProp.bActuatorAdjustAvailable = True
                    'Diverse
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.eHwPlatform = ePlatformTypes.eDC103
                    sProp.lHWAccessType(0) = 1
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'Priamos/PriamosIII/Artemis  (116)
                Case 110
                    ' For type 110, customer 65 sets bBootloader with no variant test and no "
                    ' Standard" suffix, unlike types 103 and 200. bBasisSoftware is set a few
                    ' lines below for every build, so this bootloader always counts as basis
                    ' software.
                    If sProp.sSwVersion.lCustomer = 65 Then
                        sProp.sSystemName = "Priamos/Priamos III/Artemis"
                        sProp.bBootloader = True
                    Else
                        sProp.bActuatorAdjustAvailable = True
                        ' The name starts from a base value. Customer 4 with variant 1 appends a
                        ' second part. Customer 32 keeps the base name and only switches on the
                        ' hardware test. Any other customer, for example 4 with variant 2, keeps
                        ' the base name with no extras.
                        sProp.sSystemName = "Priamos"
                        'Priamos III Basis
                        If sProp.sSwVersion.lCustomer = 4 And sProp.sSwVersion.lVariant = 1 Then
                            sProp.sSystemName = sProp.sSystemName & "/Priamos III"
                            'Hardwaretest
                        ElseIf sProp.sSwVersion.lCustomer = 32 Then
                            ' Customer 32 is the only way to get bHardwareTest for type 110.
                            ' Because this is an ElseIf after the customer 4 test, the two extras
                            ' can never both apply.
                            sProp.bHardwareTest = True
                        End If
                    End If
                    'Diverse
                    sProp.bBasisSoftware = True
                    ' bBasisSoftware is set unconditionally for type 110, bootloader build
                    ' included. In type 103 the same flag depends on variant and change index.
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.eHwPlatform = ePlatformTypes.eDC103
                    sProp.lHWAccessType(0) = 1
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'Priamos/PriamosIII/Artemis erhalten ab 2007 eine neue Identifikation pro Typ
                    'StgDA 180 beim Priamos III und Artemis,  Versionsnummer 115  (119)
                Case 115, 120, 130
                    ' Types 115, 120 and 130 share one body. The exact hardware number is tested
                    ' again inside to append a suffix, so 115 and 130 get different suffixes and
                    ' 120 keeps the plain name. There is no customer 65 test, so none of these
                    ' three becomes a bootloader.
                    sProp.sSystemName = "Priamos III/Artemis"
                    If sVers.lHardwareTyp = 115 Then
                        sProp.sSystemName = sProp.sSystemName & " DualActuator"
                    End If
                    If sVers.lHardwareTyp = 130 Then
                        sProp.sSystemName = sProp.sSystemName & " StG180"
                    End If
                    ' Customer 32 switches on the hardware test for all three numbers; types 110
                    ' and 210 use the same customer rule. Actuator adjustment is set for every
                    ' customer here, with no exception.
                    If sProp.sSwVersion.lCustomer = 32 Then
                        sProp.bHardwareTest = True
                    End If
                    sProp.bActuatorAdjustAvailable = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.eHwPlatform = ePlatformTypes.eDC103
                    sProp.lHWAccessType(0) = 1
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'Helenos(504)
                Case 200, 201   'Helenos
                    ' Types 200 and 201 start from the plain name. The " Standard" suffix and the
                    ' later "Bootloader " prefix are added on top, depending on the flags set
                    ' below.
                    sProp.sSystemName = "Helenos"
                    ' Customer 65 always sets bBootloader. bBasisSoftware follows only for a
                    ' non-zero variant or change index 3 and above, and that choice decides the
                    ' suffix at the end of this case.
                    If sProp.sSwVersion.lCustomer = 65 Then
                        sProp.bBootloader = True
                        If sProp.sSwVersion.lVariant <> 0 Or sProp.sSwVersion.lChangeIndex >= 3 Then
                            sProp.bBasisSoftware = True
                        End If
                    Else
                        ' Outside customer 65, the exact triple customer 0, variant 0, change
                        ' index 68 is also treated as a bootloader, without basis software. Any
                        ' other triple gets actuator adjustment instead. So 0/0/68 ends as a
                        ' bootloader with the " Standard" suffix, while 0/0/67 gets actuator
                        ' adjustment and the plain name.
                        If sProp.sSwVersion.lCustomer = 0 And sProp.sSwVersion.lVariant = 0 And sProp.sSwVersion.lChangeIndex = 68 Then
                            sProp.bBootloader = True
                        Else
                            sProp.bActuatorAdjustAvailable = True
                        End If
                    End If
                    ' The suffix is decided after the branch above because two different paths can
                    ' set bBootloader, and only the combined flags tell whether basis software
                    ' came with it. Customer 65 with variant 1 has basis software and keeps the
                    ' plain name. Customer 65 with variant 0 and change index 2 gets the suffix.
                    ' Both get the prefix at the end.
                    If sProp.bBootloader = True And sProp.bBasisSoftware = False Then
                        'Bootloader, fakultativ die Version anfügen
                        sProp.sSystemName &= " Standard"
                    End If
                    'Diverse
                    sProp.eProcessor = eProcTypes.eMC68332
                    ' Types 200 and 201 use value 2 in access slot 0 and platform eDC201. Types
                    ' 210 and 222 repeat both, so within this family only the flags and names tell
                    ' these numbers apart.
                    sProp.eHwPlatform = ePlatformTypes.eDC201
                    sProp.lHWAccessType(0) = 2
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'Helenos(210)
                Case 210
                    ' Type 210 sets both bBootloader and bBasisSoftware for customer 65 without
                    ' any version test, so it never gets the " Standard" suffix. Its name is only
                    ' ever prefixed.
                    sProp.sSystemName = "Helenos"
                    If sProp.sSwVersion.lCustomer = 65 Then
                        sProp.bBootloader = True
                        sProp.bBasisSoftware = True
                        ' bUnitConfig is set only here and in the 500/510/2000 case. Here it needs
                        ' the customer 65 build with variant 2 or above and a change index of at
                        ' least 0. The defaults block does not reset it, so otherwise it keeps
                        ' whatever the new struct and Initialize leave.
                        If sProp.sSwVersion.lVariant >= 2 And sProp.sSwVersion.lChangeIndex >= 0 Then
                            sProp.bUnitConfig = True 'Adx file Unit configuration covention
                        End If
                    Else
                        ' Every customer other than 65 gets actuator adjustment for type 210.
                        ' Customer 32 also gets the hardware test just below, so a customer 32
                        ' build has both.
                        sProp.bActuatorAdjustAvailable = True
                    End If
                    If sProp.sSwVersion.lCustomer = 32 Then
                        sProp.bHardwareTest = True
                    End If
                    ' Automatic reset is offered for every build of type 210, bootloader included.
                    ' Type 222 below does the same.
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    ' bClearOperatingData is set only when Kommunikation.sGovernor has
                    ' bErrorBitOrCount False and bExtendedErrorMemory True at the moment of the
                    ' call. If this function runs before those governor fields are filled, it sees
                    ' their old values, so the order of calls decides the result. Types 4000 to
                    ' 4002 use the same test.
                    If (Kommunikation.sGovernor.bErrorBitOrCount = False) And (Kommunikation.sGovernor.bExtendedErrorMemory = True) Then
                        sProp.bClearOperatingData = True
                    End If
                    sProp.lHWAccessType(0) = 2
                    sProp.eHwPlatform = ePlatformTypes.eDC201
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'Helenos Spezial(222)
                Case 222
                    ' Type 222 uses customer 65 only to set bBootloader. Actuator adjustment,
                    ' automatic reset and basis software are set for every customer, so its
                    ' bootloader build also offers actuator adjustment. The customer 65 builds of
                    ' 103, 110, 200 and 210 do not.
                    sProp.sSystemName = "Helenos Special"
                    If sProp.sSwVersion.lCustomer = 65 Then
                        sProp.bBootloader = True
                    End If
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 2
                    sProp.eHwPlatform = ePlatformTypes.eDC201
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'Alexandros(300)
                Case 300
                    ' Type 300 sets only the name, actuator adjustment, processor and platform. It
                    ' has no access slot value, its CAN module stays eNoType, and automatic reset
                    ' and basis software stay False. Its NEC processor maps to the unknown family
                    ' at the end.
                    sProp.sSystemName = "Alexandros"
                    sProp.bActuatorAdjustAvailable = True
                    'Diverse
                    sProp.eProcessor = eProcTypes.eNEC
                    sProp.eHwPlatform = ePlatformTypes.eUnknownType
                    'EMR1(Alexandros DA 216?)
                Case 400
                    ' Types 400 and 401 share processor, platform and actuator adjustment. They
                    ' differ in the slot 0 value, 32 for 400 and 4 for 401, and 401 alone sets
                    ' basis software. Neither sets automatic reset.
                    sProp.sSystemName = "EMR1"
                    sProp.bActuatorAdjustAvailable = True
                    'Diverse
                    sProp.eProcessor = eProcTypes.eNEC
                    sProp.lHWAccessType(0) = 32
                    sProp.eHwPlatform = ePlatformTypes.eEMR1
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'Menelaos(401)
                Case 401
                    sProp.sSystemName = "Menelaos"
                    sProp.bActuatorAdjustAvailable = True
                    'Diverse
                    sProp.eProcessor = eProcTypes.eNEC
                    sProp.bBasisSoftware = True
                    sProp.lHWAccessType(0) = 4
                    sProp.eHwPlatform = ePlatformTypes.eEMR1
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'EMR2 (DA 86)(402)
                Case 402, 404
                    ' Types 402 and 404 share one body and give identical results; 403 differs
                    ' only in name. Here the value 64 goes to slot 0, while 1099, 7622 and others
                    ' write 64 to slot 1, so the slot index carries as much meaning as the value.
                    sProp.sSystemName = "EMR2"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    'PI
                    sProp.lHWAccessType(0) = 64
                    sProp.eHwPlatform = ePlatformTypes.eEMR2
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'EMR2/SAE(403)
                Case 403
                    sProp.sSystemName = "EMR2/SAE"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    'PI
                    sProp.lHWAccessType(0) = 64
                    sProp.eHwPlatform = ePlatformTypes.eEMR2
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' The 499 bootloader fills both access slots, leaves the platform unknown and sets
                ' no CAN module. Its bare processor name here is never shown alone, because the
                ' prefix is added at the end.
                Case 499   'M16C Bootloader
                    sProp.sSystemName = "M16C"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 43759704
                    sProp.lHWAccessType(1) = 78095
                    sProp.eHwPlatform = ePlatformTypes.eUnknownType
                ' Type 501 sets bSerialNumber. Types without this line keep the value from the new
                ' struct and Initialize, because the defaults block never touches this flag.
                Case 501   'Archimedes
                    sProp.sSystemName = "Archimedes"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 8
                    sProp.eHwPlatform = ePlatformTypes.eDC5
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' Types 600, 601 and 602 share the value 16 in slot 0 and platform eDC6. 601 and
                ' 602 write bActuatorAdjustAvailable = False, which equals the default, so the
                ' three differ only in name and in that flag.
                Case 600   'Pandaros
                    sProp.sSystemName = "Pandaros"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 16
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 601
                    sProp.sSystemName = "Pandaros (Ampl. 200 mA)"
                    sProp.bActuatorAdjustAvailable = False
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 16
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 602
                    sProp.sSystemName = "Pandaros (Ampl. 2 A)"
                    sProp.bActuatorAdjustAvailable = False
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 16
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' Type 610 writes module number 0 next to eACType. That equals the default, so the
                ' line only makes the number visible. This type sets no actuator adjustment.
                Case 610   'Kronos 20
                    sProp.sSystemName = "Kronos 20"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 2048
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                ' Type 611 uses the same slot 0 value as 610 but sets no CAN module, so
                ' eNORROLIXCanModule stays eNoType.
                Case 611   'E-LES Gas Positioner
                    sProp.sSystemName = "E-LES Gas Positioner"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 2048
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                ' Type 620 writes bClearOperatingData = False, the only explicit False for this
                ' flag in the function; it equals the default set above. The type also has no CAN
                ' module.
                Case 620   'DC 6 Prüfsystem
                    sProp.sSystemName = "DC 6 Prüfsystem"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = False
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 16
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                ' Type 630 has its own slot 0 value and, like 611 and 620, no CAN module type.
                Case 630   'Kassandra
                    sProp.sSystemName = "Kassandra"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 1048576
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                ' Type 640 sets neither access slot, so all four slots stay 0. It also sets no CAN
                ' module type, although it offers actuator adjustment.
                Case 640   'Encoder
                    sProp.sSystemName = "Encoder"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                ' Type 700 writes its access value to slot 1 and requires an acceptance code. Type
                ' 701 keeps the same flags and platform but writes 4 to slot 0, the value type 401
                ' uses, so the two differ mainly in access slot and name.
                Case 700   'DC 7
                    sProp.sSystemName = "DC 7"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 256
                    sProp.eHwPlatform = ePlatformTypes.eEMR2
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 701   'DC 7 als Ersatz für DC 4-01
                    sProp.sSystemName = "DC 7 (Replacement for DC 4-01)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 4
                    sProp.eHwPlatform = ePlatformTypes.eEMR2
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' Types 800 and 801 are identical apart from the name. 803 matches them but
                ' switches actuator adjustment off. 802 drops both the slot 1 value and the CAN
                ' module type.
                Case 800   'DC 8 StG-EC
                    sProp.sSystemName = "DC 8 StG-EC"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 1
                    sProp.eHwPlatform = ePlatformTypes.eDC8
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 801   'DC 8
                    sProp.sSystemName = "DC 8"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 1
                    sProp.eHwPlatform = ePlatformTypes.eDC8
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 802   'DC 8 Adjustment System
                    sProp.sSystemName = "DC 8 Adjustment System"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.eHwPlatform = ePlatformTypes.eDC8
                Case 803   'DC 8 Verstärker 1 A
                    sProp.sSystemName = "DC 8 (Ampl. 1 A)"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bActuatorAdjustAvailable = False
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 1
                    sProp.eHwPlatform = ePlatformTypes.eDC8
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' The 899 bootloader is the R8C counterpart of 499: both slots filled, unknown
                ' platform, no CAN module. R8C maps to the M16C family below.
                Case 899   'R8C Bootloader
                    sProp.sSystemName = "R8C"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    sProp.lHWAccessType(0) = 1212678144
                    sProp.lHWAccessType(1) = 1088
                    sProp.eHwPlatform = ePlatformTypes.eUnknownType
                ' Type 900 puts 131072 in slot 0. Type 7107 uses the same value and platform. The
                ' 9300 and eBike2 cases write 128 * 1024, the same number, but into slot 1.
                Case 900   'DC 9
                    sProp.sSystemName = "DC 9"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 131072
                    sProp.eHwPlatform = ePlatformTypes.eDC9
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' Types 1000 and 1010 share the slot 0 value 134217728. 1010 switches to a KE1xF
                ' processor and the eDC10_4Q platform and adds variable port configuration; 1000
                ' has none of these. KE1xF puts 1010 in the Kinetis family, while 1000's R8C gives
                ' the M16C family.
                Case 1000   'DC 10
                    sProp.sSystemName = "DC 10"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eR8C
                    sProp.lHWAccessType(0) = 134217728
                    sProp.eHwPlatform = ePlatformTypes.eDC10
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 1010   'DC 10-4Q
                    sProp.sSystemName = "DC 10-4Q"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(0) = 134217728
                    sProp.eHwPlatform = ePlatformTypes.eDC10_4Q
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' Test-system entries such as 1012, 1452, 2402 and 2502 set no access slot but
                ' keep the capability flags of the product they test. Some of them carry a CAN
                ' module type, as 1012 and 1452 do; others, like 2402 and 2502, do not.
                Case 1012   'DC 10-4Q Testsystem
                    sProp.sSystemName = "DC 10-4Q Testsystem"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.eHwPlatform = ePlatformTypes.eDC10_4Q
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' The 1099 bootloader reuses the slot 0 value of 1010 and adds 64 in slot 1. This
                ' bootloader has two access entries where the 1010 product has one.
                Case 1099   'DC 10-4Q Bootloader
                    sProp.sSystemName = "DC 10-4Q"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(0) = 134217728
                    sProp.lHWAccessType(1) = 64
                    sProp.eHwPlatform = ePlatformTypes.eDC10_4Q
                ' Types 1100 and 1101 differ only in name and platform. Both write 4 to slot 1,
                ' whereas 401 and 701 write 4 to slot 0.
                Case 1100   'DC 11 integriert
                    sProp.sSystemName = "DC 11 integrated"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 4
                    sProp.eHwPlatform = ePlatformTypes.eDC11_integriert
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 1101   'DC 11 separat
                    sProp.sSystemName = "DC 11 separated"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 4
                    sProp.eHwPlatform = ePlatformTypes.eDC11_separat
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' The 1112 test system uses eACType instead of the DC type of the 1100 and 1101
                ' products, sets no access slot, and adds variable port configuration on a KE1xF
                ' processor.
                Case 1112   'DC 11 II Testsystem
                    sProp.sSystemName = "DC11 II Testsystem"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.eHwPlatform = ePlatformTypes.eDC11_II
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                ' The 1199 bootloader requires an acceptance code; the 499, 899 and 1099
                ' bootloaders do not. It writes 12 to slot 1 only.
                Case 1199   'DC 11 II Bootloader
                    sProp.sSystemName = "DC11 II"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(1) = 12
                    sProp.eHwPlatform = ePlatformTypes.eDC11_II
                ' Type 1200 writes 4096 to slot 1. Type 1210 keeps that slot value but switches
                ' actuator adjustment off and sets no CAN module type.
                Case 1200   'DC 12
                    sProp.sSystemName = "DC 12"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 4096
                    sProp.eHwPlatform = ePlatformTypes.eDC12
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 1210   'DC 12 SCR
                    sProp.sSystemName = "DC 12 SCR"
                    sProp.bActuatorAdjustAvailable = False
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 4096
                    sProp.eHwPlatform = ePlatformTypes.eDC12
                ' Types 1400, 1450 and the 1499 bootloader share the slot 1 value 65536. None of
                ' the 14xx entries offers actuator adjustment, and among them only the bootloader
                ' has no CAN module type.
                Case 1400   'DC 14
                    sProp.sSystemName = "DC 14"
                    sProp.bActuatorAdjustAvailable = False
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 65536
                    sProp.eHwPlatform = ePlatformTypes.eDC14
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 1450   'DC 14 II
                    sProp.sSystemName = "DC 14 II"
                    sProp.bActuatorAdjustAvailable = False
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    ' Changing the processor to KE1xF moves type 1450 into the Kinetis family,
                    ' while 1400 stays in the M16C family. The family is worked out after the
                    ' Select.
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(1) = 65536
                    sProp.eHwPlatform = ePlatformTypes.eDC14_II
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 1452   'DC 14 II Testsystem
                    sProp.sSystemName = "DC 14 II Testsystem"
                    sProp.bActuatorAdjustAvailable = False
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.eHwPlatform = ePlatformTypes.eDC14_II
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 1499   'DC 14 II Bootloader
                    sProp.sSystemName = "DC 14 II"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(1) = 65536
                    sProp.eHwPlatform = ePlatformTypes.eDC14_II
                    'Dardanos (MVC 01)
                Case 500, 510, 2000
                    ' Types 500, 510 and 2000 share one body. Customer 65 gets the bootloader, and
                    ' with variant 2 or above also bUnitConfig. Every other customer gets the
                    ' click test, so the bootloader build never offers it.
                    sProp.sSystemName = "Dardanos (MVC 01)"
                    If sProp.sSwVersion.lCustomer = 65 Then
                        sProp.bBootloader = True
                        If sProp.sSwVersion.lVariant >= 2 And sProp.sSwVersion.lChangeIndex >= 0 Then
                            sProp.bUnitConfig = True 'Adx file Unit configuration covention
                        End If
                    Else
                        sProp.bClickTestAvailable = True
                    End If
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    ' bEFIType is set for every build of this case, bootloader included. The slot
                    ' 0 value 128 and the DC CAN type also apply to all customers.
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 128
                    sProp.eHwPlatform = ePlatformTypes.eMVC01
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                    'Dardanos interner Softwarestand(523)
                Case 2222
                    ' Type 2222 repeats the non-bootloader body of 500 without any customer test,
                    ' so the click test is always offered and bBootloader is never set.
                    sProp.sSystemName = "Dardanos Special"
                    sProp.bClickTestAvailable = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 128
                    sProp.eHwPlatform = ePlatformTypes.eMVC01
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType

                ' Type 2100 is a bootloader whose name is only the processor. The prefix at the
                ' end completes the shown name. It sets no CAN module and leaves the platform
                ' unknown.
                Case 2100
                    'Hardware notwendig für Ethernet access
                    sProp.sSystemName = "MPC565"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    'Ethernet und PI
                    sProp.lHWAccessType(0) = &H84200300
                    ' The slot 0 literal &H84200300 just above has no type suffix and is above the
                    ' largest Integer. VB therefore reads it as a negative Integer with the top
                    ' bit set, so comparing slot 0 with the positive decimal number of the same
                    ' bits will not match. &H80000000 in type 7125 behaves the same way.
                    sProp.lHWAccessType(1) = 2080
                    sProp.eHwPlatform = ePlatformTypes.eUnknownType

                ' Type 2101 shares the slot 0 value 256 and platform eMVC03 with 2110 but sets no
                ' CAN module, so only 2110 reports the DC type.
                Case 2101  'LH-ECU-UP/CR
                    sProp.sSystemName = "LH-ECU-UP/CR"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    sProp.lHWAccessType(0) = 256
                    sProp.eHwPlatform = ePlatformTypes.eMVC03
                Case 2110
                    sProp.sSystemName = "Dardanos III (MVC 03)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    sProp.lHWAccessType(0) = 256
                    sProp.eHwPlatform = ePlatformTypes.eMVC03
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' Type 2111 writes bEFIType = False, the same as the default, and uses eMCType,
                ' unlike the other MPC565 entries. It also requires an acceptance code, which 2101
                ' and 2110 do not, and its slot 0 value is its own.
                Case 2111    'Hyperion Test System
                    sProp.sSystemName = "Hyperion (MVC 03)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = False
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    sProp.lHWAccessType(0) = 67108864
                    sProp.eHwPlatform = ePlatformTypes.eMVC03
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eMCType


                    'MVC04
                Case 2200 To 2201
                    ' The Case above is a range, so 2200 and 2201 both land here. A separate Case
                    ' 2201 added further down would never run, because the range matches first.
                    ' Such a number would have to be taken out of the range.
                    sProp.sSystemName = "Dardanos IV (MVC 04)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    ' Mozart0.81
                    sProp.lHWAccessType(0) = 512
                    sProp.eHwPlatform = ePlatformTypes.eMVC04
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType

                Case 2220 To 2221     'Monitoring System von Mozart0.81 auf MVC04
                    ' The 2220 to 2221 range shares the eMVC04 platform with 2200 and 2201. It
                    ' uses the slot 0 value 640, sets no CAN module and no click test, and writes
                    ' bEFIType = False.
                    sProp.sSystemName = "Monitoring System (Type MVC04)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bEFIType = False
                    sProp.eProcessor = eProcTypes.eMPC565
                    ' Monitoring system mozart
                    sProp.lHWAccessType(0) = 640
                    sProp.eHwPlatform = ePlatformTypes.eMVC04


                ' Type 2300 moves to MPC55xx, which still maps to the PowerPC family. 2301 drops
                ' the CAN module and uses the slot 0 value 256, the same value 2101 and 2110 use.
                Case 2300   'MVC 03-01
                    sProp.sSystemName = "Dardanos III-01 (MVC 03-01)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.lHWAccessType(0) = 268435456
                    sProp.eHwPlatform = ePlatformTypes.eMVC03_01
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 2301  'MVC 03-01  LIDEC1
                    sProp.sSystemName = "LIDEC1"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.lHWAccessType(0) = 256
                    sProp.eHwPlatform = ePlatformTypes.eMVC03_01
                Case 2302  'MVC 03-01  LIDEC1 TestSystem
                    sProp.sSystemName = "Dardanos III-01 (MVC 03-01) Testsystem"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    ' For type 2302, slot 0 gets 256 only when Hardlock.GetIdentifier returns
                    ' 23999; otherwise all slots stay 0. The call runs every time this case is
                    ' reached. Any exception it raises ends in the Catch, with the struct filled
                    ' up to this point.
                    If (Hardlock.GetIdentifier = 23999) Then
                        sProp.lHWAccessType(0) = 256
                    End If
                    sProp.eHwPlatform = ePlatformTypes.eMVC03_01
                ' The 2399 bootloader fills both slots, leaves the platform unknown and keeps the
                ' CAN module at eNoType, the same pattern as 499 and 899.
                Case 2399   'MPC55xx Bootloader
                    sProp.sSystemName = "MPC55xx"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.lHWAccessType(0) = 805306624
                    sProp.lHWAccessType(1) = 144
                    sProp.eHwPlatform = ePlatformTypes.eUnknownType


                ' Type 2400 writes 16 to slot 1, while 600 to 602 and 620 write 16 to slot 0. The
                ' 2402 test system below sets no slot and no CAN module.
                Case 2400   'MJB
                    sProp.sSystemName = "Dardanos V (MVC 05)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.lHWAccessType(1) = 16
                    sProp.eHwPlatform = ePlatformTypes.eMVC05
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 2402   'MJB TestSystem
                    sProp.sSystemName = "Dardanos V (MVC 05) Testsystem"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC55xx

                    sProp.eHwPlatform = ePlatformTypes.eMVC05


                    'Mikrocontroller MPC5200
                Case 2499   'MPC5200 Bootloader
                    ' Unlike the 499, 899, 2100 and 2399 bootloaders, the 2499 bootloader has a
                    ' real platform (eXIOS) and requires an acceptance code. It writes 512 to slot
                    ' 1, like the 25xx products.
                    sProp.sSystemName = "MPC5200"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                ' Types 2500, 2501, 2503, 2530, 2540 and 2560 share the same flags, the slot 1
                ' value 512 and the DC CAN type; only the names differ. 2510 and 2520 use the same
                ' slot but set no CAN module, and 2510 also lacks variable port configuration.
                Case 2500
                    sProp.sSystemName = "XIOS Diesel"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 2501
                    sProp.sSystemName = "XIOS Dual Fuel"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 2502
                    sProp.sSystemName = "XIOS Testsystem"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                Case 2503
                    sProp.sSystemName = "XIOS Propulsion"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 2510
                    sProp.sSystemName = "XIOS Automation"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                Case 2520
                    sProp.sSystemName = "XIOS Matlab/Simulink"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                Case 2530
                    sProp.sSystemName = "XIOS Turbine"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 2540
                    sProp.sSystemName = "XIOS Compressor"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType

                ' Type 2550 runs MPC565 on eAriadne and writes 2048 to slot 1. It offers the click
                ' test and EFI flags but not variable port configuration, which 2551 and 2552 add.
                Case 2550  'Ariadne auf Pantheon gewandelt
                    sProp.sSystemName = "Pantheon"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bClickTestAvailable = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    sProp.lHWAccessType(1) = 2048
                    sProp.eHwPlatform = ePlatformTypes.eAriadne
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType

                ' Types 2551 and 2552 write &HA00, which is 2560, to slot 1. They differ only in
                ' name and CAN module: 2551 uses the DC type, 2552 the GC type.
                Case 2551
                    sProp.sSystemName = "XIOS Gas"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bClickTestAvailable = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = &HA00
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType

                Case 2552
                    sProp.sSystemName = "XIOS CHP"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bClickTestAvailable = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = &HA00
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eGCType

                Case 2560
                    sProp.sSystemName = "XIOS Power"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                ' Type 2599 leaves bBootloader and bAutoResetPossible False, so it gets no
                ' "Bootloader " prefix although its number ends in 99 like the bootloaders. It
                ' writes 512 to slot 1, like the other eXIOS entries.
                Case 2599 'Bootversion für Standard Basis nicht als Bootloader
                    sProp.sSystemName = "XIOS FPGA"
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                ' Type 2600 sets no access slot and no CAN module. Its MPC55xx processor still
                ' maps to the PowerPC family.
                Case 2600  'Motorsimulator
                    sProp.sSystemName = "Engine Simulator"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.eHwPlatform = ePlatformTypes.eEngineSimulator
                ' Types 2699 and 2799 are bootloaders that differ only in processor, MPC56xx
                ' against MPC57xx. Both map to the PowerPC family, share the slot 1 value 32768
                ' and get the same prefixed name.
                Case 2699  'MVC 01-24 Bootloader
                    sProp.sSystemName = "Dardanos I (MVC 01-24)"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMPC56xx
                    sProp.lHWAccessType(1) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                Case 2799  'MVC 01-24 Bootloader
                    sProp.sSystemName = "Dardanos I (MVC 01-24)"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMPC57xx
                    sProp.lHWAccessType(1) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                ' Types 2700 and 2710 mirror the two bootloaders: identical flags, slot 1 value
                ' 32768 and the DC CAN type, with 2700 on MPC56xx and 2710 on MPC57xx. The 2702
                ' and 2712 test systems follow the same processor split but set no slot and no CAN
                ' module.
                Case 2700  'MVC 01-24
                    sProp.sSystemName = "Dardanos I (MVC 01-24)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC56xx
                    sProp.lHWAccessType(1) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 2702  'MVC 01-24 Testsystem
                    sProp.sSystemName = "Dardanos I (MVC 01-24) Testsystem"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC56xx
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                Case 2710  'MVC 01-24
                    sProp.sSystemName = "Dardanos I (MVC 01-24)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC57xx
                    sProp.lHWAccessType(1) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eDCType
                Case 2712  'MVC 01-24 Testsystem
                    sProp.sSystemName = "Dardanos I (MVC 01-24) Testsystem"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC57xx
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                ' Types 4000 to 4002 use customer 65 to choose between bootloader and generator
                ' type, so the bootloader build is never flagged as a generator. They report the
                ' GC CAN type. bClearOperatingData follows the same Kommunikation.sGovernor test
                ' as type 210, so it too depends on when the call is made.
                Case 4000, 4001, 4002

                    'HDT Sicherung
                    sProp.sSystemName = "Theseus"
                    If sProp.sSwVersion.lCustomer = 65 Then
                        sProp.bBootloader = True
                    Else
                        sProp.bGeneratorType = True
                    End If
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    If (Kommunikation.sGovernor.bErrorBitOrCount = False) And (Kommunikation.sGovernor.bExtendedErrorMemory = True) Then
                        sProp.bClearOperatingData = True
                    End If
                    sProp.lHWAccessType(0) = 1024
                    sProp.eHwPlatform = ePlatformTypes.eTheseus
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eGCType
                ' Type 4050 matches the eXIOS products in slot value and flags but reports the GC
                ' CAN type, like 4000 to 4002 and 2552.
                Case 4050  'GenSet
                    sProp.sSystemName = "XIOS GenSet"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eGCType
                ' Types 4100 and 4102 set bGeneratorType with no customer test and have no access
                ' slot and no CAN module. The 4199 bootloader keeps processor and platform but not
                ' the generator flag. KM34 belongs to the Kinetis family.
                Case 4100  'XIOS Generator Modul
                    sProp.sSystemName = "XIOS Generator Module"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bGeneratorType = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKM34
                    sProp.eHwPlatform = ePlatformTypes.eXIOS_GM
                Case 4102  'XIOS Generator Modul Testsoftware
                    sProp.sSystemName = "XIOS Generator Module Testsoftware"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bGeneratorType = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKM34
                    sProp.eHwPlatform = ePlatformTypes.eXIOS_GM
                Case 4199  'XIOS Generator Modul Bootloader
                    sProp.sSystemName = "XIOS Generator Module"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eKM34
                    sProp.eHwPlatform = ePlatformTypes.eXIOS_GM
                ' Type 6000 sets only name, processor and platform, so every capability flag stays
                ' at its default. M38503 is not in the family list below, so the family is
                ' unknown.
                Case 6000       'Elektromotor Antrieb
                    sProp.sSystemName = "Electric Motor Drive"
                    sProp.eProcessor = eProcTypes.eM38503
                    sProp.eHwPlatform = ePlatformTypes.eUnknownType
                ' Type 6001 shares platform eHP03 with 6002. Only 6002 gets the serial number flag
                ' and a slot 0 value.
                Case 6001       'HP 03
                    sProp.sSystemName = "HP 03"
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.bAutoResetPossible = True
                    sProp.eHwPlatform = ePlatformTypes.eHP03
                Case 6002
                    sProp.sSystemName = "Gateway NORROLIX-CAN <--> CANopen"
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    'Dummy, siehe oben.  PI = &H10000
                    sProp.lHWAccessType(0) = 65536
                    sProp.eHwPlatform = ePlatformTypes.eHP03

                ' The 61xx, 62xx and 63xx blocks follow one layout. x00 is the expansion entry,
                ' with the PE CAN type and a module number. x01 is the positioner, with the same
                ' slot value but no CAN module. x02 is the test system, with no slot value; of the
                ' three, 6302 alone adds the AC type. x99 is the bootloader, with the slot value
                ' but no CAN module.
                Case 6100     ' Peripherie-Erweiterung, gleichzeitig Positioner
                    sProp.sSystemName = "Peripheral Expansion (Type StG 3-PD)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKEA128
                    sProp.lHWAccessType(1) = 524288
                    sProp.eHwPlatform = ePlatformTypes.eSTG_3
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    ' Module number 20 marks this entry among the PE types. 6200 uses 22, and 6300
                    ' and 7126 both use 25, so the number alone does not separate those two.
                    sProp.wNORROLIXCanModuleTypeNo = 20

                Case 6101      ' Positioner
                    sProp.sSystemName = "Positioner (Type StG 3-PD)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKEA128
                    sProp.lHWAccessType(1) = 524288
                    sProp.eHwPlatform = ePlatformTypes.eSTG_3

                Case 6102     ' Testsysteme, gleichzeitig Positioner
                    sProp.sSystemName = "StG 3-PD Testsystem"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKEA128
                    sProp.eHwPlatform = ePlatformTypes.eSTG_3

                Case 6199     ' Bootloader
                    sProp.sSystemName = "StG3-PD"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eKEA128
                    sProp.lHWAccessType(1) = 524288
                    sProp.eHwPlatform = ePlatformTypes.eSTG_3


                Case 6200    ' Peripherie-Erweiterung, gleichzeitig Positioner
                    sProp.sSystemName = "Peripheral Expansion (Type 4Q Act. Driver)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    ' The 62xx block repeats the 61xx layout on an MKx0 processor with 1048576 in
                    ' slot 1. MKx0 maps to the Kinetis family, like KEA128.
                    sProp.eProcessor = eProcTypes.eMKx0
                    sProp.lHWAccessType(1) = 1048576
                    sProp.eHwPlatform = ePlatformTypes.eSTG_180
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 22

                Case 6201      ' Positioner
                    sProp.sSystemName = "Positioner (Type 4Q Act. Driver)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMKx0
                    sProp.lHWAccessType(1) = 1048576
                    sProp.eHwPlatform = ePlatformTypes.eSTG_180

                Case 6202     ' Testsysteme, gleichzeitig Positioner
                    sProp.sSystemName = "4Q Act. Driver Testsystem"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMKx0
                    sProp.eHwPlatform = ePlatformTypes.eSTG_180

                Case 6299     ' Bootloader
                    sProp.sSystemName = "4Q Act. Driver"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMKx0
                    sProp.lHWAccessType(1) = 1048576
                    sProp.eHwPlatform = ePlatformTypes.eSTG_180

                Case 6300    ' Peripherie-Erweiterung, gleichzeitig Positioner
                    sProp.sSystemName = "Peripheral Expansion (Type StG EC 8/16/32/100-P)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    ' In the 63xx block the x00, x01 and x02 entries set variable port
                    ' configuration, but the 6399 bootloader does not. S32K14x maps to the Kinetis
                    ' family.
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.lHWAccessType(1) = 2097152
                    sProp.eHwPlatform = ePlatformTypes.eSTG_EC_8_100
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 25

                Case 6301      ' Positioner
                    sProp.sSystemName = "Positioner (Type StG EC 8/16/32/100-P)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.lHWAccessType(1) = 2097152
                    sProp.eHwPlatform = ePlatformTypes.eSTG_EC_8_100

                Case 6302     ' Testsysteme, gleichzeitig Positioner
                    sProp.sSystemName = "StG EC 8/16/32/100-P Testsystem"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.eHwPlatform = ePlatformTypes.eSTG_EC_8_100
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType

                Case 6399     ' Bootloader
                    sProp.sSystemName = "StG EC 8/16/32/100-P"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.lHWAccessType(1) = 2097152
                    sProp.eHwPlatform = ePlatformTypes.eSTG_EC_8_100

                ' Type 6400 writes 524288 to slot 0 rather than slot 1 and uses the AC CAN type
                ' with module number 1. Its bootloader 6499 uses the same slot 0 value; the 6402
                ' test system sets no slot.
                Case 6400    ' Peripherie-Erweiterung, gleichzeitig Positioner
                    sProp.sSystemName = "Elektra II - Flow Control (Type GMCU II)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(0) = 524288
                    sProp.eHwPlatform = ePlatformTypes.eGMCU_II
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 1

                Case 6402     ' Testsysteme, gleichzeitig Positioner
                    sProp.sSystemName = "GMCU II Testsystem"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.eHwPlatform = ePlatformTypes.eGMCU_II
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType

                Case 6499     ' Bootloader
                    sProp.sSystemName = "GMCU II"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(0) = 524288
                    sProp.eHwPlatform = ePlatformTypes.eGMCU_II



                ' Types 6502 and 6503 give the same name and flags but different platforms:
                ' eSTG_EC_8_100 for 6502 and eHPCV for 6503. Code that must tell them apart has to
                ' look at the platform or the hardware number.
                Case 6502     ' Testsystem
                    sProp.sSystemName = "HPCV Testsystem"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.eHwPlatform = ePlatformTypes.eSTG_EC_8_100
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType

                Case 6503     ' Testsystem
                    sProp.sSystemName = "HPCV Testsystem"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.eHwPlatform = ePlatformTypes.eHPCV
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType

                ' The 6599 bootloader sets no access slot, unlike the 6199, 6299, 6399 and 6499
                ' bootloaders.
                Case 6599     ' Bootloader
                    sProp.sSystemName = "HPCV"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.eHwPlatform = ePlatformTypes.eHPCV

                    'Peripherieerweiterungen Erweiterungen
                Case 7000    'Elektra DC2
                    ' Type 7000 writes module number 0 next to the PE type, which equals the
                    ' default. Its positioner 7001 keeps the slot value and platform but sets no
                    ' CAN module. Neither sets serial number or clear operating data.
                    sProp.sSystemName = "Peripheral Expansion (Type DC 2)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 16384
                    sProp.eHwPlatform = ePlatformTypes.eDC201
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 0

                Case 7001    'Elektra DC2 Positioner
                    sProp.sSystemName = "Positioner (Type DC 2)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 16384
                    sProp.eHwPlatform = ePlatformTypes.eDC201


                ' Type 7100 uses the slot 0 value 32768 with the PE type and module number 1.
                ' Types 7101, 7102, 7104, 7106 and 7108 reuse that slot value and platform; they
                ' differ in CAN module type and acceptance code.
                Case 7100    ' DC 6-07 Peripheral expansion
                    sProp.sSystemName = "Peripheral Expansion (Type 6-07)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 1
                Case 7101   'DC6-06 Positioner
                    sProp.sSystemName = "Positioner (Type 6-06)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    'Gas Positioner for Lambda Control Gas GMCU (Type 6-13)
                Case 7102
                    ' Type 7102 uses the AC CAN type with module number 0. 7104 and 7106 have no
                    ' CAN module at all, although all three share slot value and platform. Only
                    ' 7104 and 7106 require an acceptance code.
                    sProp.sSystemName = "Gas Positioner/GasMap (Type 6-13)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                ' &H80000 is 524288. Types 7103, 7105, 7111, 7115 and 7430 write it to slot 0 in
                ' hex, while 6400, 6499, 7109, 7110, 7112 and 7420 write the same number to slot 0
                ' in decimal. A search for one spelling alone misses the other group.
                Case 7103   'GMCU
                    sProp.sSystemName = "Elektra - Flow Control (Type GMCU)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = &H80000
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 1
                    'Gas Positioner for Diesel Gas Governor (Type 6-16)
                Case 7104
                    sProp.sSystemName = "Gas Positioner for I/M Diesel Governor (Type 6-16)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    'Lambda GMCU
                Case 7105
                    ' Type 7105 matches 7103 in flags, slot value and platform; only the name and
                    ' the module number (0 instead of 1) differ.
                    sProp.sSystemName = "Elektra - Lambda Control (Type GMCU)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = &H80000
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                    'Gas Positioner for All Speed Diesel Governor (Type 6-18)
                Case 7106
                    sProp.sSystemName = "Gas Positioner for All Speed Diesel Governor (Type 6-18)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                ' Type 7107 reuses the slot value and platform of type 900 but, unlike 900, sets
                ' no CAN module.
                Case 7107   ' Effector
                    sProp.sSystemName = "Positioner (Type DC 9)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 131072
                    sProp.eHwPlatform = ePlatformTypes.eDC9
                Case 7108
                    sProp.sSystemName = "Gas Positioner for All Speed Diesel Governor (Type 6-22)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 32768
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                ' Types 7109 and 7112 differ only in name. 7110 shares their slot value and
                ' platform but is a PE entry with module number 2.
                Case 7109
                    sProp.sSystemName = "Kronos 30 - Lambda Control (Type DC6)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 524288
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                Case 7110  'Peripheral Expansion (Type Elektra)
                    sProp.sSystemName = "Peripheral Expansion (Type Elektra)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 524288
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 2

                ' Type 7111 carries the pattern of 7103 over to the eDC12 platform and adds the
                ' acceptance code. 7115 does the same on eDC10 with an R8C processor, which still
                ' maps to the M16C family.
                Case 7111
                    sProp.sSystemName = "Elektra II - Flow Control (Type DC12)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = &H80000
                    sProp.eHwPlatform = ePlatformTypes.eDC12
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 1
                Case 7112
                    sProp.sSystemName = "Kronos 30 - Flow Control (Type DC6)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 524288
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                Case 7115
                    sProp.sSystemName = "Elektra - Flow Control (Type DC10)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eR8C
                    sProp.lHWAccessType(0) = &H80000
                    sProp.eHwPlatform = ePlatformTypes.eDC10
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 1


                ' Types 7120 to 7122 share MC68332, the slot 0 value 16777216 and platform eMVC01.
                ' 7120 is the PE entry with module number 6; 7121 and 7122 use the AC type with
                ' number 0 and differ only in name. None of the three sets bClearOperatingData.
                Case 7120    'MVC-Erschinung Peripherie-Erweiterung MVC
                    sProp.sSystemName = "Peripheral Expansion (Type MVC 01)"
                    sProp.bClickTestAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 16777216
                    sProp.eHwPlatform = ePlatformTypes.eMVC01
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 6

                Case 7121   ' Gas Positioner
                    sProp.sSystemName = "Gas Positioner for All Speed Diesel Governor (Type MVC 01)"
                    sProp.bClickTestAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 16777216
                    sProp.eHwPlatform = ePlatformTypes.eMVC01
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0


                Case 7122   ' Positioner
                    sProp.sSystemName = "Positioner (Type MVC 01)"
                    sProp.bClickTestAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 16777216
                    sProp.eHwPlatform = ePlatformTypes.eMVC01
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0

                Case 7125     'MVC-Erschinung Peripherie-Erweiterung MVC
                    sProp.sSystemName = "Peripheral Expansion (Type MVC 03)"
                    sProp.bClickTestAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    ' As an unsuffixed hex literal with the top bit set, &H80000000 is read as the
                    ' most negative Integer, so this slot 0 value is negative. It still differs
                    ' from every other slot value in this function.
                    sProp.lHWAccessType(0) = &H80000000
                    sProp.eHwPlatform = ePlatformTypes.eMVC03
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 12

                ' Type 7126 is the MPC57xx expansion and writes &H40000 to slot 1. The 7160, 7161
                ' and 7163 entries use the same slot with the AC type, and of these only 7163 runs
                ' MPC56xx.
                Case 7126
                    sProp.sSystemName = "Peripheral Expansion (Type MVC 01-24)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC57xx
                    sProp.lHWAccessType(1) = &H40000
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 25

                ' Types 7130 and 7132 share module number 13 and the slot 1 value 8, and differ
                ' only in name and platform. 7131 and 7133 are the matching positioners without a
                ' CAN module.
                Case 7130   'DC11  integra Peripherie-Erweiterung DC11
                    sProp.sSystemName = "Peripheral Expansion (Type DC 11 integrated)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 8
                    sProp.eHwPlatform = ePlatformTypes.eDC11_integriert
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 13

                Case 7132   ' DCll separat Peripherie-Erweiterung DC11
                    sProp.sSystemName = "Peripheral Expansion (Type DC 11 separated)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 8
                    sProp.eHwPlatform = ePlatformTypes.eDC11_separat
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 13

                Case 7131     ' DCll integra  Positioner
                    sProp.sSystemName = "Positioner (Type DC 11 integrated)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 8
                    sProp.eHwPlatform = ePlatformTypes.eDC11_integriert

                Case 7133   'DCll separat  Positioner
                    sProp.sSystemName = "Positioner (Type DC 11 separated)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 8
                    sProp.eHwPlatform = ePlatformTypes.eDC11_separat
                ' Types 7134 and 7135 move to the KE1xF processor with variable port
                ' configuration. 7135 is the PE entry with module number 27; 7134 is the
                ' positioner without a CAN module.
                Case 7134   'DCll II  Positioner
                    sProp.sSystemName = "Positioner (Type DC 11 II)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(1) = 8
                    sProp.eHwPlatform = ePlatformTypes.eDC11_II
                Case 7135   'DCll II  Peripherie-Erweiterung DC11
                    sProp.sSystemName = "Peripheral Expansion (Type DC 11 II)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(1) = 8
                    sProp.eHwPlatform = ePlatformTypes.eDC11_II
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 27

                ' Types 7140 and 7141 write 32 to slot 1 on platform eMVC04 and require no
                ' acceptance code. 7141 adds the PE type with module number 16.
                Case 7140

                    sProp.sSystemName = "Gas Positioner for I/M Diesel Governor (Type MVC 04)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    sProp.lHWAccessType(1) = 32
                    sProp.eHwPlatform = ePlatformTypes.eMVC04
                Case 7141
                    'MVC04 Peripheral Expansion
                    sProp.sSystemName = "Peripheral Expansion (Type MVC 04)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    sProp.lHWAccessType(1) = 32
                    sProp.eHwPlatform = ePlatformTypes.eMVC04
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 16
                ' Type 7150 writes 8192 to slot 1 with module number 18. 9100 and 9101 write the
                ' same number, but to slot 0. The 7151 positioner keeps the slot and sets no CAN
                ' module.
                Case 7150    'PeripherieerweiterungDC12
                    sProp.sSystemName = "Peripheral Expansion (Type DC 12)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 8192
                    sProp.eHwPlatform = ePlatformTypes.eDC12
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 18
                Case 7151  '       DC12  Positioner
                    sProp.sSystemName = "Positioner (Type DC 12)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 8192
                    sProp.eHwPlatform = ePlatformTypes.eDC12
                ' Types 7160 and 7161 are identical apart from the name. Both carry the AC type
                ' with module number 0 and the slot 1 value &H40000.
                Case 7160

                    sProp.sSystemName = "Gas Positioner for All Speed Diesel Governor (Type MVC 01-24)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC57xx
                    sProp.lHWAccessType(1) = &H40000
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                Case 7161

                    sProp.sSystemName = "Positioner (Type MVC 01-24)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC57xx
                    sProp.lHWAccessType(1) = &H40000
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                ' Type 7163 has the same name as 7161 and differs only in its MPC56xx processor,
                ' which still maps to the PowerPC family. The two results can be told apart only
                ' by eProcessor.
                Case 7163     ' Positioner für benzin LPG

                    sProp.sSystemName = "Positioner (Type MVC 01-24)"
                    sProp.bClickTestAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bEFIType = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC56xx
                    sProp.lHWAccessType(1) = &H40000
                    sProp.eHwPlatform = ePlatformTypes.eMVC01_3G
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0

                    'Alle Dreisterngeräte
                Case 7200 'Elektra DC1-03 Peripherieerweiterung
                    ' The 72xx entries run MC68332 on eDC103 with the slot 0 value 262144 and set
                    ' neither automatic reset nor serial number. 7200 is the PE entry with module
                    ' number 3.
                    sProp.sSystemName = "Peripheral Expansion (Type DC 1-03)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 262144
                    sProp.eHwPlatform = ePlatformTypes.eDC103
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 3

                Case 7201  'Elektra DC1-03 Positioner
                    sProp.sSystemName = "Positioner (Type DC 1-03)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 262144
                    sProp.eHwPlatform = ePlatformTypes.eDC103

                ' Types 7210 and 7215 are PE entries with the same module number 4, slot value and
                ' platform; only the name separates them. The same holds for their positioners
                ' 7211 and 7216.
                Case 7210 'Peripherie Erweiterung 4Q
                    sProp.sSystemName = "Peripheral Expansion (Type DC 1-04/StG 180)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 262144
                    sProp.eHwPlatform = ePlatformTypes.eDC103
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 4

                Case 7211    'Positioner 4Q
                    sProp.sSystemName = "Positioner (Type DC 1-04/StG 180)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 262144
                    sProp.eHwPlatform = ePlatformTypes.eDC103

                Case 7215    'Peripherie Erweiterung GT-ECU
                    sProp.sSystemName = "Peripheral Expansion (Type DC 1-04)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 262144
                    sProp.eHwPlatform = ePlatformTypes.eDC103
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 4

                Case 7216    'Positioner GT-ECU
                    sProp.sSystemName = "Positioner (Type DC 1-04)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMC68332
                    sProp.lHWAccessType(0) = 262144
                    sProp.eHwPlatform = ePlatformTypes.eDC103

                    'ME ECU Ariadne und Prometheus Peripherieerweiterung und testsystem

                Case 7300 'ME ECU Ariadne Peripherieerweiterung
                    ' Types 7300 and 7301 share MPC565, the slot 0 value 2097152 and platform
                    ' eAriadne. 7300 is PE with module number 21; 7301 uses AC with number 0. Type
                    ' 6300 writes the same number, but to slot 1.
                    sProp.sSystemName = "Peripheral Expansion (Type Ariadne)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    'Ampl
                    sProp.lHWAccessType(0) = 2097152
                    sProp.eHwPlatform = ePlatformTypes.eAriadne
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 21
                Case 7301  'Ariadne Test System
                    sProp.sSystemName = "Ariadne"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMPC565
                    'Ampl
                    sProp.lHWAccessType(0) = 2097152
                    sProp.eHwPlatform = ePlatformTypes.eAriadne
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0

                ' The 7410 and 7411 entries write 4194304 to slot 0 on R8C. 7411 adds the PE type
                ' with module number 5, the number 7421 and 7461 also use.
                Case 7410      ' Positioner SMC
                    sProp.sSystemName = "Positioner (Type SMC)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'Ampl
                    sProp.lHWAccessType(0) = 4194304  'NORROLIX-CanID
                    sProp.eHwPlatform = ePlatformTypes.eSMC

                Case 7411      'Peripherie-Erweiterung SMC
                    sProp.sSystemName = "Peripheral Expansion (Type SMC)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'Ampl
                    sProp.lHWAccessType(0) = 4194304  'NORROLIX-CanID
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 5
                    sProp.eHwPlatform = ePlatformTypes.eSMC

                 '-----------------------E-LES Gas Positioner --------------------
                Case 7420     ' Positioner SMC
                    ' Type 7420 is the only entry of the 74xx R8C group with values in both slots.
                    ' 7421, 7422 and 7425 write only slot 1, and 7430 and the 746x entries only
                    ' slot 0.
                    sProp.sSystemName = "Positioner (Type E-LES SMC)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'Ampl
                    sProp.lHWAccessType(0) = 524288
                    sProp.lHWAccessType(1) = 1024
                    sProp.eHwPlatform = ePlatformTypes.eE_LES_SMC
                Case 7421      'Peripherie-Erweiterung SMC
                    sProp.sSystemName = "Peripheral Expansion (Type E-LES SMC)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'Ampl

                    sProp.lHWAccessType(1) = 1024
                    sProp.eHwPlatform = ePlatformTypes.eE_LES_SMC
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 5
                ' Types 7422 and 7425 are identical apart from the name: slot 1 value 1024 and the
                ' AC type with module number 0.
                Case 7422     'E-LES Gas Positioner for Flow Control 0522
                    sProp.sSystemName = "E-LES SMC (Flow Control)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'Mixer SMC Type E-LES 0522
                    sProp.lHWAccessType(1) = 1024
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                    sProp.eHwPlatform = ePlatformTypes.eE_LES_SMC

                Case 7425     'E-LES Gas Positioner for Lambda Control 0512
                    sProp.sSystemName = "E-LES LC (Lambda Control)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    sProp.lHWAccessType(1) = 1024
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                    sProp.eHwPlatform = ePlatformTypes.eE_LES_SMC

                ' Type 7430 uses the same slot 0 value as 7103, with its own platform and module
                ' number 1.
                Case 7430     ' Elektra II Positioner SMC
                    sProp.sSystemName = "Elektra - Flow Control (Type SMC2)"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'Ampl
                    sProp.lHWAccessType(0) = &H80000  'NORROLIX-CanID
                    sProp.eHwPlatform = ePlatformTypes.eElektra_SMC2
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 1

                ' Types 7450 and 7453 are identical except for the name. Both write &H20000000 to
                ' slot 0, offer the click test and EFI, and use the AC type with number 0. 7451
                ' and 7454 are the matching PE entries with module number 17 and 128 in slot 1,
                ' without the click test.
                Case 7450     'Ampl; TAS
                    sProp.sSystemName = "Phlox"

                    sProp.bClickTestAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.bEFIType = True

                    sProp.lHWAccessType(0) = &H20000000
                    sProp.eHwPlatform = ePlatformTypes.ePhlox
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                Case 7451 ' Pheonix Peripherieerweiterung
                    sProp.sSystemName = "Peripheral Expansion (Type Phlox)"
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.bEFIType = True
                    sProp.lHWAccessType(1) = 128
                    sProp.eHwPlatform = ePlatformTypes.ePhlox
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 17

                ' The 7452 test system keeps the click test and EFI but sets no slot and no CAN
                ' module.
                Case 7452        'Phoenix Test System
                    sProp.sSystemName = "Phlox Testsystem"
                    sProp.bClickTestAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.bEFIType = True
                    sProp.eHwPlatform = ePlatformTypes.ePhlox
                Case 7453   'Ampl; TAS Test Aufbau
                    sProp.sSystemName = "Phlox III"
                    sProp.bClickTestAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.bEFIType = True
                    sProp.lHWAccessType(0) = &H20000000
                    sProp.eHwPlatform = ePlatformTypes.ePhlox
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                Case 7454 ' Pheonix pheonix Peripherieerweiterung
                    sProp.sSystemName = "Peripheral Expansion (Type Phlox III)"

                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMPC55xx
                    sProp.bEFIType = True
                    sProp.lHWAccessType(1) = 128
                    sProp.eHwPlatform = ePlatformTypes.ePhlox
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 17


                ' The 746x group writes &H40000000 to slot 0. That literal is below the top bit,
                ' so it stays positive, unlike &H80000000 in type 7125. 7461 is PE with module
                ' number 5; 7462 is AC with number 0.
                Case 7460      '  GMA
                    sProp.sSystemName = "Positioner (Type GMA SMC)"
                    sProp.bSerialNumber = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'Ampl
                    sProp.lHWAccessType(0) = &H40000000
                    sProp.eHwPlatform = ePlatformTypes.eGMA_SMC

                Case 7461      'Peripherie-Erweiterung GMA SMC
                    sProp.sSystemName = "Peripheral Expansion (Type GMA SMC)"
                    sProp.bSerialNumber = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'Ampl
                    sProp.lHWAccessType(0) = &H40000000
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.eHwPlatform = ePlatformTypes.eGMA_SMC
                    sProp.wNORROLIXCanModuleTypeNo = 5

                Case 7462   '0532 Positioner gas for Lambda control
                    sProp.sSystemName = "Gap Mixer Annular SMC (Lambda Control)"
                    sProp.bSerialNumber = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'Ampl
                    sProp.lHWAccessType(0) = &H40000000
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                    sProp.eHwPlatform = ePlatformTypes.eGMA_SMC

                ' Type 7500 is the PE entry on eAnalogInput with module number 7 and the slot 0
                ' value &H800000. Type 7550 has the same flags, with &H2000000 and module number
                ' 11 on eDigitalIO.
                Case 7500  'Analoge Eingänge
                    sProp.sSystemName = "Peripheral Expansion (Type Analogue Input)"
                    sProp.bSerialNumber = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = &H800000
                    sProp.eHwPlatform = ePlatformTypes.eAnalogInput
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 7

                ' Types 7510 and 7511 differ only in name. &H800 is 2048, the slot 0 value that
                ' types 610 and 611 write in decimal.
                Case 7510    'Kronos 20 GMA
                    sProp.sSystemName = "Kronos 20 GMA"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = &H800
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0

                Case 7511   'Kronos 20 E-LES
                    sProp.sSystemName = "Kronos 20 E-LES-FC"
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = &H800
                    sProp.eHwPlatform = ePlatformTypes.eDC6
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                Case 7550  'Digitale I/O
                    sProp.sSystemName = "Peripheral Expansion (Type Digital I/O)"
                    sProp.bSerialNumber = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = &H2000000
                    sProp.eHwPlatform = ePlatformTypes.eDigitalIO
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 11

                    'hier kommt Helios2
                Case 7600
                    'Helios 2.0 Periphere Erweiterung DC 6-PERI 1-01
                    sProp.sSystemName = "Peripheral Expansion (Type Helios2)"
                    ' Type 7600 shares the slot 0 value 4096 and platform eHeliosPhaeton with
                    ' 9001, but it is a PE entry with module number 10 instead of the MC type.
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True

                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 4096
                    sProp.eHwPlatform = ePlatformTypes.eHeliosPhaeton

                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 10

                ' Types 7620 and 7624 are PE entries with the same module number 15, slot 1 value
                ' 2 and platform eDC8; only the names differ. The same holds for their positioners
                ' 7621 and 7625.
                Case 7620    'Peripherie-Erweiterung StG EC
                    sProp.sSystemName = "Peripheral Expansion (Type StG EC)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(1) = 2
                    sProp.eHwPlatform = ePlatformTypes.eDC8
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 15
                Case 7621  'Positioner StG EC / Dynamit
                    sProp.sSystemName = "Positioner (Type StG EC)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    'Dachver 2
                    sProp.lHWAccessType(1) = 2
                    sProp.eHwPlatform = ePlatformTypes.eDC8
                ' Type 7622 is the R8C expansion on eDC10 with 64 in slot 1 and module number 14.
                ' 7623, 7626 and 7628 keep that slot and platform, and of these only 7628 adds a
                ' CAN module (AC, number 0).
                Case 7622    'Peripherie-Erweiterung DC 10
                    sProp.sSystemName = "Peripheral Expansion (Type DC 10)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'DC 10
                    sProp.lHWAccessType(1) = 64
                    sProp.eHwPlatform = ePlatformTypes.eDC10
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 14

                Case 7623 'Positioner DC 10
                    sProp.sSystemName = "Positioner (Type DC 10)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'DC 10
                    sProp.lHWAccessType(1) = 64
                    sProp.eHwPlatform = ePlatformTypes.eDC10

                Case 7624 'Peripherie-Erweiterung DC 8 / D8
                    sProp.sSystemName = "Peripheral Expansion (Type DC 8)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    'DC 8
                    sProp.lHWAccessType(1) = 2
                    sProp.eHwPlatform = ePlatformTypes.eDC8
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 15
                Case 7625 'Positioner DC 8 / StG EC
                    sProp.sSystemName = "Positioner (Type DC 8)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    'DC 8
                    sProp.lHWAccessType(1) = 2
                    sProp.eHwPlatform = ePlatformTypes.eDC8

                Case 7626  'Gas Positioner DC 10
                    sProp.sSystemName = "Gas Positioner (Type DC 10)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'DC 10
                    sProp.lHWAccessType(1) = 64
                    sProp.eHwPlatform = ePlatformTypes.eDC10

                ' Type 7627, like 803, switches actuator adjustment off explicitly on the eDC8
                ' platform, and uses the AC type with number 0.
                Case 7627     'Monitoring System type DC 8
                    sProp.sSystemName = "Monitoring System (Type DC 8)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = False
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    'DC 8
                    sProp.lHWAccessType(1) = 2
                    sProp.eHwPlatform = ePlatformTypes.eDC8
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0

                Case 7628  'Gas Positioner for All Speed Diesel Governor
                    sProp.sSystemName = "Gas Positioner for All Speed Diesel Governor (Type DC 10)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eR8C
                    'DC 10
                    sProp.lHWAccessType(1) = 64
                    sProp.eHwPlatform = ePlatformTypes.eDC10
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                    'Elektra II
                Case 7629     'Peripherie-Erweiterung DC 1004-Q
                    ' The 7629 to 7631 group moves to KE1xF on eDC10_4Q with variable port
                    ' configuration and still writes 64 to slot 1. 7629 is PE with number 23, 7631
                    ' is AC with number 0, and 7630 has no CAN module.
                    sProp.sSystemName = "Peripheral Expansion (Type DC 10-4Q)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    'DC 10
                    sProp.lHWAccessType(1) = 64
                    sProp.eHwPlatform = ePlatformTypes.eDC10_4Q
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 23
                Case 7630 'Positioner DC 1004-Q
                    sProp.sSystemName = "Positioner (Type DC 10-4Q)"
                    sProp.bAutoResetPossible = True
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bBasisSoftware = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    'DC 10
                    sProp.lHWAccessType(1) = 64
                    sProp.eHwPlatform = ePlatformTypes.eDC10_4Q
                Case 7631 'Gas Positioner for All Speed Diesel Governor (Type DC 10-4Q)
                    sProp.sSystemName = "Gas Positioner for All Speed Diesel Governor (Type DC 10-4Q)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(1) = 64
                    sProp.eHwPlatform = ePlatformTypes.eDC10_4Q
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0

                ' Type 7700 is the eXIOS PE entry with module number 8. 7701, 7702 and 7730 use
                ' the AC type with number 0 and 7720 sets none; all five write 512 to slot 1.
                Case 7700  'XIOS I/O expansion Steuer Box/ Monitor-Box
                    sProp.sSystemName = "XIOS I/O Expansion"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    'XIOS
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    'Peripherie erweiterung
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                    sProp.wNORROLIXCanModuleTypeNo = 8
                Case 7701  'XIOS I/O expansion Steuer Box/ Monitor Neuer NORROLIX-Typ
                    sProp.sSystemName = "XIOS Monitoring"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    'NORROLIX Belegung
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                Case 7702  'XIOS  Neuer NORROLIX-Typ
                    sProp.sSystemName = "XIOS"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    'NORROLIX Belegung
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0
                Case 7720    'XIOS SCR Steuer Box/ Monitor-Box
                    sProp.sSystemName = "XIOS SCR"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    'XIOS
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                Case 7730  'XIOS mit BOTM-Anbindung Neuer NORROLIX-Typ
                    sProp.sSystemName = "XIOS BOTM"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bPortConfigurationVariable = True
                    sProp.eProcessor = eProcTypes.eMPC5200
                    sProp.lHWAccessType(1) = 512
                    sProp.eHwPlatform = ePlatformTypes.eXIOS
                    'Peripherie erweiterung
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                    sProp.wNORROLIXCanModuleTypeNo = 0

                ' Types 7900 and 7910 use the DSP56F8000 processor, which is not in the family
                ' list below and so gives the unknown family. Neither sets an access slot or CAN
                ' module, and only 7910 offers automatic reset.
                Case 7900  'Viking 35 Actuator Drive
                    sProp.sSystemName = "Viking 35 Actuator Drive"
                    sProp.bBasisSoftware = True
                    'Diverse
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eDSP56F8000
                    sProp.eHwPlatform = ePlatformTypes.eV25Drive

                Case 7910  'Elysion Actuator Drive
                    sProp.sSystemName = "Elysion"
                    'Diverse
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eDSP56F8000
                    sProp.eHwPlatform = ePlatformTypes.eElysion
                    'Neuer Stg-EC
                Case 7920    'SstGeEC Adjustment Sytem
                    ' Type 7920 sets serial number and acceptance code but no slot value, no CAN
                    ' module and no bClearOperatingData.
                    sProp.sSystemName = "StG-EC Adjustment System"
                    sProp.bSerialNumber = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.eHwPlatform = ePlatformTypes.eStG_EC_AdjustmentSystem
                    'Dynamiksensor der Dynamikmessringzündung
                Case 8099 'OMD Sensor Dynamic Seal
                    ' Types 8099 and 8100 share name, processor, slot 1 value and platform. 8099
                    ' is the bootloader and gets the prefix; 8100 adds serial number and clear
                    ' operating data instead. 8199 and 8200 repeat this on eOMD_Evaluator. None of
                    ' the four sets a CAN module type.
                    sProp.sSystemName = "TRITON OMD II Sensor"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMKx0
                    sProp.lHWAccessType(1) = &H2000000
                    sProp.eHwPlatform = ePlatformTypes.eOMD_Sensor


                Case 8100  'OMD Sensor Dynamic Seal
                    sProp.sSystemName = "TRITON OMD II Sensor"

                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMKx0
                    sProp.lHWAccessType(1) = &H2000000
                    sProp.eHwPlatform = ePlatformTypes.eOMD_Sensor

                Case 8199  'OMD Evaluation Unit
                    sProp.sSystemName = "TRITON OMD II Central Unit"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMKx0
                    sProp.lHWAccessType(1) = &H2000000
                    sProp.eHwPlatform = ePlatformTypes.eOMD_Evaluator

                Case 8200  'OMD Evaluation Unit

                    sProp.sSystemName = "TRITON OMD II Central Unit"

                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMKx0
                    sProp.lHWAccessType(1) = &H2000000
                    sProp.eHwPlatform = ePlatformTypes.eOMD_Evaluator

                ' Types 8499 and 8500 write &H400000 to slot 1. Type 8505 writes the same value to
                ' slot 0 while keeping the platform and CM type of 8500, so code that reads only
                ' one slot will see these two differently.
                Case 8499 'Bootversion !!, genau gleiche Hardware wie 8500
                    sProp.sSystemName = "CAN Vision"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True

                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eKE1xF

                    sProp.lHWAccessType(1) = &H400000
                    sProp.eHwPlatform = ePlatformTypes.eCAN_Vision
                Case 8500  ' CAN Vision / StGEc / Steuergeraeteplattform

                    sProp.sSystemName = "CAN Vision"

                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(1) = &H400000
                    sProp.eHwPlatform = ePlatformTypes.eCAN_Vision
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eCMType
                Case 8502 'CAN Vision / StGEc / Steuergeraeteplattform Testsystem
                    sProp.sSystemName = "CAN Vision Testsystem"

                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.eHwPlatform = ePlatformTypes.eCAN_Vision
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eCMType
                Case 8505  'Cargo Power Display der bekannte CAN Vision
                    sProp.sSystemName = "Cargo Power Display"


                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True

                    sProp.eProcessor = eProcTypes.eKE1xF
                    sProp.lHWAccessType(0) = &H400000
                    sProp.eHwPlatform = ePlatformTypes.eCAN_Vision
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eCMType

                ' The 8599 to 8602 and 8699 to 8702 groups follow the layout x99 bootloader, x00
                ' product, x02 test system. Product and test system carry the CM type, the
                ' bootloader none. The test systems set no slot.
                Case 8599 'Bootversion, genau gleiche Hardware wie 8600
                    sProp.sSystemName = "DynConnect"

                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eMKx0

                    sProp.lHWAccessType(1) = &H800000
                    sProp.eHwPlatform = ePlatformTypes.eDynConnect
                Case 8600  ' Dynamics connect / DynaConnect /Stgfahr 
                    sProp.sSystemName = "DynConnect"

                    sProp.bClearOperatingData = True

                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMKx0

                    'Verwendet 8.4 System mit 2 Can Kanälen
                    'Controller ist dual Core sollte mit 2 Sensoren funktionieren
                    sProp.lHWAccessType(1) = &H800000
                    sProp.eHwPlatform = ePlatformTypes.eDynConnect
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eCMType
                Case 8602 'Testsystem
                    sProp.sSystemName = "DynConnect Testsystem"
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eMKx0
                    sProp.eHwPlatform = ePlatformTypes.eDynConnect
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eCMType
                Case 8699
                    sProp.sSystemName = "NOx"
                    sProp.bBootloader = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.lHWAccessType(1) = 16777216
                    sProp.eHwPlatform = ePlatformTypes.eNOx

                Case 8700
                    sProp.sSystemName = "NOx"
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.lHWAccessType(1) = 16777216   'actual by  s32Ke14x
                    sProp.eHwPlatform = ePlatformTypes.eNOx
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eCMType
                Case 8702
                    'Test system
                    sProp.sSystemName = "NOx Testsystem"
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eS32K14x
                    sProp.eHwPlatform = ePlatformTypes.eNOx
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eCMType

                ' Type 9000 is NEC-based with the MC type. It sets neither basis software nor
                ' automatic reset, and the NEC processor gives the unknown family.
                Case 9000  'Helios
                    sProp.sSystemName = "Helios"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bClearOperatingData = True
                    sProp.eProcessor = eProcTypes.eNEC
                    sProp.lHWAccessType(0) = 4096
                    sProp.eHwPlatform = ePlatformTypes.eHelios
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eMCType
                ' Helios2 is one of three types with its own NORROLIX CAN type, and it offers
                ' setpoint rather than actuator adjustment.
                Case 9001   'Helios 2.0
                    sProp.sSystemName = "Helios2"
                    sProp.bSetpointAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bBasisSoftware = True
                    sProp.bNorrolixCanOwnType = True

                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 4096
                    sProp.eHwPlatform = ePlatformTypes.eHeliosPhaeton
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eMCType

                ' Types 9100 and 9101 differ only in bClearOperatingData, which 9101 sets. Both
                ' write 8192 to slot 0 and offer setpoint adjustment rather than actuator
                ' adjustment.
                Case 9100    'Phaeton
                    sProp.sSystemName = "Phaeton"
                    sProp.bSetpointAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bSerialNumber = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 8192
                    sProp.eHwPlatform = ePlatformTypes.eHeliosPhaeton
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eMCType
                Case 9101    'Phaeton
                    sProp.sSystemName = "Phaeton"
                    sProp.bSetpointAdjustAvailable = True
                    sProp.bAutoResetPossible = True
                    sProp.bClearOperatingData = True
                    sProp.bSerialNumber = True
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eM16C
                    sProp.lHWAccessType(0) = 8192
                    sProp.eHwPlatform = ePlatformTypes.eHeliosPhaeton
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eMCType

                ' Type 9200 sets only basis software. It has no slot, no CAN module and an unknown
                ' platform, and TMS320F28 gives the unknown family.
                Case 9200  ' SLec Prometheus hw
                    sProp.sSystemName = "SL-EC"

                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eTMS320F28
                    ' PI
                    sProp.eHwPlatform = ePlatformTypes.eUnknownType
                ' The 9201 bootloader keeps the slot 1 value 16384 and the platform of 9202 and
                ' 9203. After the prefix, its shown name is "Bootloader " followed by the
                ' processor name.
                Case 9201  ' SLec Prometheus hw
                    sProp.sSystemName = "TMS320F28"

                    sProp.bBootloader = True
                    sProp.bBasisSoftware = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.eProcessor = eProcTypes.eTMS320F28
                    ' PI
                    sProp.lHWAccessType(1) = 16384
                    sProp.eHwPlatform = ePlatformTypes.eSTG_EC_15_30
                ' Type 9202 sets the PE type but no module number, so wNORROLIXCanModuleTypeNo
                ' keeps the default 0 set before the Select.
                Case 9202 'TMS320F28xx
                    sProp.sSystemName = "Peripheral Expansion (Type StG_EC 15/30)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eTMS320F28
                    ' PI
                    sProp.lHWAccessType(1) = 16384
                    sProp.eHwPlatform = ePlatformTypes.eSTG_EC_15_30
                    'Peripherie erweiterung
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.ePEType
                Case 9203 'TMS320F28XX
                    sProp.sSystemName = "Positioner (Type StG_EC 15/30)"
                    sProp.bActuatorAdjustAvailable = True
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    sProp.bAcceptanceCodeRequired = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.eProcessor = eProcTypes.eTMS320F28
                    ' PI
                    sProp.lHWAccessType(1) = 16384
                    sProp.eHwPlatform = ePlatformTypes.eSTG_EC_15_30
                ' The slot 1 value for 9300 is written as 128 * 1024, a constant that evaluates to
                ' 131072, the same number type 900 writes to slot 0.
                Case 9300 ' eBike alte device version
                    sProp.sSystemName = "eBike"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eTMS320F28
                    'softwareloading
                    sProp.lHWAccessType(1) = 128 * 1024
                    sProp.eHwPlatform = ePlatformTypes.eBike

                ' Type 9340 is a test system on KV4xF with no slot and no CAN module. It shares
                ' its display name with 9370, which adds the MC type and bNorrolixCanOwnType.
                Case 9340  'eBike2 device version
                    sProp.sSystemName = "eBike2 Testsystem"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKV4xF
                    sProp.eHwPlatform = ePlatformTypes.eBike2

                ' The 9349 bootloader writes the same slot 1 value as the 93x0 products but,
                ' unlike them, does not require an acceptance code.
                Case 9349  'eBike2 boot
                    sProp.sSystemName = "eBike2"

                    sProp.bBootloader = True

                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True

                    sProp.eProcessor = eProcTypes.eKV4xF
                    'softwareloading
                    sProp.lHWAccessType(1) = 128 * 1024
                    sProp.eHwPlatform = ePlatformTypes.eBike2

                ' Types 9350 and 9360 share name, flags and slot value. 9360 adds
                ' bNorrolixCanOwnType on top of the different CAN type.
                Case 9350  'eBike2 device version
                    sProp.sSystemName = "eBike2"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.eProcessor = eProcTypes.eKV4xF
                    'softwareloading
                    sProp.lHWAccessType(1) = 128 * 1024
                    sProp.eHwPlatform = ePlatformTypes.eBike2

                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eACType
                ' 9360 and 9370 use eMCType and their own NORROLIX CAN type, whereas 9350 uses
                ' eACType.
                Case 9360  'eBike2 device version
                    sProp.sSystemName = "eBike2"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bNorrolixCanOwnType = True
                    sProp.eProcessor = eProcTypes.eKV4xF
                    'softwareloading
                    sProp.lHWAccessType(1) = 128 * 1024
                    sProp.eHwPlatform = ePlatformTypes.eBike2

                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eMCType

                Case 9370  'eBike2 Testsystem
                    sProp.sSystemName = "eBike2 Testsystem"
                    sProp.bSerialNumber = True
                    sProp.bClearOperatingData = True
                    sProp.bAutoResetPossible = True
                    'Diverse
                    sProp.bBasisSoftware = True
                    sProp.bAcceptanceCodeRequired = True
                    sProp.bNorrolixCanOwnType = True
                    sProp.eProcessor = eProcTypes.eKV4xF
                    sProp.eNORROLIXCanModule = eNORROLIXCanModuleType.eMCType
                    sProp.eHwPlatform = ePlatformTypes.eBike2

                Case Else
                    ' Any hardware number not listed above ends here. When lHardware is 0, the
                    ' name uses lHardwareTyp unless that is 0 as well; otherwise it uses
                    ' lHardware. For example, lHardware 0 and type 1234 give the two language
                    ' texts followed by ": 12.34", and lHardware 5 gives ": 00.05". Both 0 leave
                    ' only sLanguage(270).
                    If sVers.lHardware = 0 Then
                        'Mechanische Version
                        If sVers.lHardwareTyp <> 0 Then
                            sProp.sSystemName = sLanguage(270) & " - " & sLanguage(16) & ": " & Format(sVers.lHardwareTyp, "00\.00")
                        Else
                            sProp.sSystemName = sLanguage(270)
                        End If
                    Else
                        sProp.sSystemName = sLanguage(270) & " - " & sLanguage(16) & ": " & Format(sVers.lHardware, "00\.00")
                    End If
                    'Diverse
                    sProp.eProcessor = eProcTypes.eUnknown
                    ' Unknown hardware still gets automatic reset and basis software, with unknown
                    ' processor and platform. Its slots and CAN module stay at the defaults.
                    sProp.bAutoResetPossible = True
                    sProp.bBasisSoftware = True
                    sProp.eHwPlatform = ePlatformTypes.eUnknownType
            End Select

            ' This runs after the Select, so every branch, Case Else included, gets a family from
            ' its processor. Processors not listed here (NEC, DSP56F8000, TMS320F28, M38503 and
            ' eUnknown) map to eFamilyUnknown. A newly added processor type needs an entry here or
            ' it will report the unknown family.
            Select Case sProp.eProcessor
                Case eProcTypes.eMC68332
                    sProp.eProcessorFamily = eProcFamilyTypes.eFamilyMC68332
                Case eProcTypes.eMPC565, eProcTypes.eMPC55xx, eProcTypes.eMPC56xx, eProcTypes.eMPC57xx, eProcTypes.eMPC5200
                    sProp.eProcessorFamily = eProcFamilyTypes.eFamilyPowerPC
                Case eProcTypes.eM16C, eProcTypes.eR8C
                    sProp.eProcessorFamily = eProcFamilyTypes.eFamilyM16C
                Case eProcTypes.eKEA128, eProcTypes.eKM34, eProcTypes.eMKx0, eProcTypes.eKE1xF, eProcTypes.eKV4xF, eProcTypes.eS32K14x
                    sProp.eProcessorFamily = eProcFamilyTypes.eFamilyKinetis
                Case Else
                    sProp.eProcessorFamily = eProcFamilyTypes.eFamilyUnknown
            End Select

            ' The prefix is added last so it goes in front of any suffix added inside a case. A
            ' type 200 bootloader without basis software ends as "Bootloader " plus the name plus
            ' " Standard". Placed before the Select, the prefix would be overwritten by each
            ' case's name assignment.
            If sProp.bBootloader = True Then
                sProp.sSystemName = "Bootloader " & sProp.sSystemName
            End If

        Catch ex As Exception
            ' The full exception text goes to a message box and execution continues to the Return,
            ' so the caller receives the struct in whatever state it had reached.
            MessageBox.Show(ex.ToString)
        End Try
        ' On the normal path, every field the cases leave alone still holds the default from the
        ' top of the function. On the error path, it holds whatever had been filled when the
        ' exception occurred.
        Return sProp
    End Function


#End Region


End Module
