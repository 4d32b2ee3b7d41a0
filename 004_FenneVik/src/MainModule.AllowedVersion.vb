' Decides whether a software version described by a SystemPropertyStruct may run with the
' connected dongle or dongles, and can switch the shared wDongleAccessMode to the dongle that
' allowed it. GetAllowedVersion first requires any nonzero hardware access word, then tests the
' customer slots of dongle 0, then a second dongle if one is available and the first gave no
' approval, and finally applies extra rules for customer numbers 0 and 65 using IsOrionDongle and
' the dongles' max levels. The verdict goes out through wAllowedInfo (-1 allowed, 0 version
' refused, 1 version allowed but hardware missing or partly refused), and the Boolean return is
' True only for -1.
Imports System.Net.Sockets
Imports System.IO.Ports
Imports System.Timers
Imports System.Data.SQLite
Imports FenneVik.MainModule
Imports System.Runtime.InteropServices
Imports FenneVik.UserManagement
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Security.Permissions
Imports System.Windows.Forms

Partial Module MainModule

#Region "Hardware: Software-Versionen und Hardware-Konfiguration überprüfen u. ggf. anpassen"

    ' Rückgabewerte  	-1: Version erlaubt
    '                 0: Version unzulässig
    '                 1: Version erlaubt aber keine oder teilweise unzulässige Hardware erkannt

    Public Function GetAllowedVersion(ByRef sProperties As Definitionen.SystemPropertyStruct, bBoot As Boolean, bChangeAccessMode As Boolean, Optional ByRef wAllowedInfo As Integer = 0, Optional bCheckNoDongleSw As Boolean = True) As Boolean
        ' Starts from the current shared mode, so wDongleAccessMode keeps its value unless a
        ' branch below picks another dongle and the version is allowed.
        Dim wWantedAccessMode As Short = wDongleAccessMode
        Dim bHwAllowed As Boolean
        Dim lHwAccess As Integer

        ' Reset first because wAllowedInfo is ByRef and may carry a value from an earlier call.
        wAllowedInfo = 0

        bHwAllowed = False
        For i = 0 To 3
            If (sProperties.lHWAccessType(i) <> 0) Then
                bHwAllowed = True
                Exit For
            End If
        Next

        ' When all four access words are zero, no dongle is consulted at all and the later
        ' customer 0/65 rules are skipped too; only the development, production, employee or
        ' representative flags can then allow the version.
        If Not bHwAllowed Then
            If bNORROLIXDevelopment Or bNORROLIXProduction Or bNORROLIXEmployee Or bNORROLIXRepresentative Then
                wWantedAccessMode = 0
                wAllowedInfo = -1
            Else
                wAllowedInfo = 1
            End If
        Else
            ' Prüfung auf NORROLIX Versionen
            If CheckAllowedVersion(sProperties.sSwVersion, Hardlock.GetCustomer(0, 0), Hardlock.GetCustomerMask(0, 0), bCheckNoDongleSw) Or
                (Hardlock.GetCustomerMask(0, 1) <> &H80S) And CheckAllowedVersion(sProperties.sSwVersion,
                                                                                  Hardlock.GetCustomer(0, 1), Hardlock.GetCustomerMask(0, 1), bCheckNoDongleSw) Or
                (Hardlock.GetCustomerMask(0, 2) <> &H80S) And CheckAllowedVersion(sProperties.sSwVersion,
                                                                                  Hardlock.GetCustomer(0, 2), Hardlock.GetCustomerMask(0, 2), bCheckNoDongleSw) Or
                (bBoot And sProperties.bBootloader) Then
                ' VB's And binds tighter than Or, so the condition above reads slot0 Or (slot1
                ' mask ok And slot1) Or (slot2 mask ok And slot2) Or bootloader. Slot 0 is tested
                ' without the &H80 mask check, and since And/Or do not short-circuit, every
                ' CheckAllowedVersion call runs.
                bHwAllowed = False
                For i = 0 To 3
                    lHwAccess = Hardlock.GetHwAccess(0, i)
                    ' The bitwise And is converted to Boolean, so any shared bit between the
                    ' requested and the granted access word counts as a match.
                    If (sProperties.lHWAccessType(i) And lHwAccess) Then
                        bHwAllowed = True
                        Exit For
                    End If
                Next

                If bHwAllowed Or bNORROLIXDevelopment Or bNORROLIXProduction Or bNORROLIXEmployee Or bNORROLIXRepresentative Then
                    wWantedAccessMode = 0
                    wAllowedInfo = -1
                Else
                    wAllowedInfo = 1

                End If
            Else
                ' A refusal here can still be turned into approval by the second dongle or by the
                ' customer 0/65 block below.
                wAllowedInfo = 0

            End If

            ' Prüfung auf zweiten Dongle
            If bSecondDongleAccessAvailable And (wAllowedInfo <> -1) Then
                ' Reached only when dongle 0 did not approve; unlike dongle 0, all three slots
                ' here are skipped if their mask equals &H80.
                If (Hardlock.GetCustomerMask(1, 0) <> &H80S) And CheckAllowedVersion(sProperties.sSwVersion, Hardlock.GetCustomer(1, 0), Hardlock.GetCustomerMask(1, 0), bCheckNoDongleSw) Or
                    (Hardlock.GetCustomerMask(1, 1) <> &H80S) And CheckAllowedVersion(sProperties.sSwVersion,
                                                                                      Hardlock.GetCustomer(1, 1), Hardlock.GetCustomerMask(1, 1), bCheckNoDongleSw) Or
                    (Hardlock.GetCustomerMask(1, 2) <> &H80S) And CheckAllowedVersion(sProperties.sSwVersion,
                                                                                      Hardlock.GetCustomer(1, 2), Hardlock.GetCustomerMask(1, 2), bCheckNoDongleSw) Or
                    (bBoot And sProperties.bBootloader) Then
                    bHwAllowed = False
                    For i = 0 To 3
                        lHwAccess = Hardlock.GetHwAccess(1, i)
                        If (sProperties.lHWAccessType(i) And lHwAccess) Then
                            bHwAllowed = True
                            Exit For
                        End If
                    Next

                    If bHwAllowed Or bNORROLIXDevelopment Or bNORROLIXProduction Or bNORROLIXEmployee Or bNORROLIXRepresentative Then
                        ' Selects dongle 1 only on approval through this dongle.
                        wWantedAccessMode = 1
                        wAllowedInfo = -1
                    Else
                        wAllowedInfo = 1
                    End If
                Else
                    ' Resets to 0 even if dongle 0 had set 1.
                    wAllowedInfo = 0
                End If
            End If

            'Orion-Versionen und tests
            Dim bIsOrionDongle As Boolean
            Dim bHasOldCustomNumberFormat As Boolean = False

            ' Also runs for representatives after approval, so for customers 0 and 65 this block
            ' can turn -1 back into 1.
            If (wAllowedInfo <> -1) Or bNORROLIXRepresentative Then
                If (sProperties.sSwVersion.lCustomer = 0) Or (sProperties.sSwVersion.lCustomer = 65) Then

                    bIsOrionDongle = False

                    bIsOrionDongle = IsOrionDongle()

                    '3.11.14 Wenn SW ohne Dongle erlaubt ist dann ist immer die Software zu akzeptieren
                    If bIsOrionDongle And ((sProperties.lHWAccessType(0) And &H8020000) = 0) And ((sProperties.lHWAccessType(1) And &H3040) = 0) Then
                        ' Version needs none of the bits &H8020000 (word 0) or &H3040 (word 1)
                        ' while the dongle is the IsOrionDongle kind, so hardware is reported as
                        ' not permitted.
                        wAllowedInfo = 1
                    Else
                        If bSecondDongleAccessAvailable Then
                            ' A tie picks dongle 1: e.g. max levels 3 and 3 give 3 > 3 = False, so
                            ' the mode is 1.
                            wWantedAccessMode = IIf(Hardlock.GetMaxLevel(0) > Hardlock.GetMaxLevel(1), 0, 1)
                        Else
                            wWantedAccessMode = 0
                        End If

                        '23.10.15 Config-Lesen: Der geschützte bit-Wert soll zur Version passen. Da es bei der selben Version diese Fälle gibt, wird der Bit-Wert mit der Meldung geändert.
                        If (sProperties.lHWAccessType(1) = &H20000) And Not (bNORROLIXDevelopment Or bNORROLIXProduction Or bNORROLIXEmployee) Then
                            ' When word 1 requests exactly &H20000, representatives and customers
                            ' need a dongle whose word 1 also grants &H20000.
                            If ((&H20000 And Hardlock.GetHwAccess(0, 1)) > 0) Or (bSecondDongleAccessAvailable And ((&H20000 And Hardlock.GetHwAccess(1, 1)) > 0)) Then
                                wAllowedInfo = -1
                            Else
                                wAllowedInfo = 1
                            End If
                        Else
                            wAllowedInfo = -1
                        End If
                    End If
                End If
            End If

        End If
        ' The shared mode changes only when the caller asks for it and the version is allowed.
        If (bChangeAccessMode) Then
            If wAllowedInfo = -1 Then
                wDongleAccessMode = wWantedAccessMode    'Der für die Versoin zulässige Dongle wird eingestellt
            End If
        End If
        If wAllowedInfo = -1 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' True only for dongle 0 granting one of the bits below and nothing else, with no second
    ''' dongle and all three customer slots decoding to customer 0.
    ''' </summary>
    Public Function IsOrionDongle() As Boolean

        If ((&H20000 And Hardlock.GetHwAccess(0, 0)) > 0) Or ((&H8000000 And Hardlock.GetHwAccess(0, 0)) > 0) Or ((&H3040 And Hardlock.GetHwAccess(0, 1)) > 0) Then
            If Not bSecondDongleAccessAvailable Then    '29.1.16 damit für den alten dongle der low-hardcore-dongle sonst ein anderer wenn in einem High-Level-PC ein Low-Dongle erkannt wird. In der PML gibt es z.B. bereits Low-Versionen
                If ((Hardlock.GetHwAccess(0, 0) And &HF7FDFFFF) = 0) And ((Hardlock.GetHwAccess(0, 1) And &HFFFFCFBF) = 0) And
                ((Hardlock.GetHwAccess(0, 2)) = 0) And ((Hardlock.GetHwAccess(0, 3)) = 0) Then
                    ' Software ohne Dongle muss erlaubt sein 3.11.14
                    Dim sSortware(2) As SW_VersionStruct

                    For i2 As Short = 0 To 2
                        ' Each customer slot of dongle 0 is decoded into a version struct so that
                        ' its customer number can be compared below.
                        sSortware(i2) = GetSoftwareComponents(Hardlock.GetCustomer(0, i2), True)
                    Next

                    If (sSortware(0).lCustomer = 0) And (sSortware(1).lCustomer = 0) And
                    (sSortware(2).lCustomer = 0) Then
                        Return True
                    End If

                End If
            End If
        End If

        ' Also reached whenever a second dongle is available, whatever dongle 0 holds.
        Return False
    End Function

#End Region

End Module
