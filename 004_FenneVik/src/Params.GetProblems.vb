' Resets the module's parameter state, then finds and loads the parameter (.par) file for the
' connected hardware and software version. The folder named by the ParFilePath registry entry is
' searched first, then the read-only application data folder, then the application folder, with
' SearchParFile stopping the search at the first folder that yields an existing file. The file's
' lines are handed to the list readers in turn, and the counts they set drive the loops that
' enable the curve, map and parameter-tree menus. SearchParFile builds candidate names from the
' hex hardware type and version fields, newest first, and falls back to broader names.
Imports System.IO
Imports System.Management
Imports System.Runtime.InteropServices

Partial Module Params

    Public Sub GetProblems()
        Dim sFilePath As String = ""
        Dim sFileName As String = ""
        Dim bFileFound As Boolean
        Dim i As Integer

        Try
            sOpenConfigFile = ""

            ' Clearing counts, records and menu flags first means a run that finds no file leaves
            ' nothing from a previously loaded file.
            wMaxMapCount = 0
            wMaxCurveCount = 0
            wMaxConfigCount = 0

            wMaxProblemCount = 0

            sFixedParamNumber = Nothing
            sInOutChannel = Nothing

            sMVCNumber = Nothing
            sRTCNumber = Nothing
            sVCPNumber = Nothing
            sTheseusNumber = Nothing

            sFeedbackChannel = Nothing

            sMVCNumber.bMVCInit = False
            sRTCNumber.bRTCInit = False
            sVCPNumber.bVCPInit = False
            sTheseusNumber.bTheseusInit = False

            sFeedbackChannel.bFeedbackChannelInit = False
            sFeedbackChannel.bServoChannelInit = False

            bGraphikMenuCurve = False
            bGraphikMenuMap = False
            bGraphikMenuMeasMap = False

            bParamTree = False

            bGraphikMenuMeasCurve = False
            bClickTestCylMenu = False
            bClickTestExtended = False

            sOpenConfigFile = ""

            bDataSetFileOpen = False

            bEngineConfigInit = False


            InitPEModules()

            ReDim sCurveLink(0)
            ReDim sMapLink(0)

            sInOutChannel.Initialize()

            ' In bootloader mode on these four processor types no file is searched; the open
            ' parametrizing tree is only emptied, and the rebuild near the end is skipped by the
            ' early exit.
            If sProperties.bBootloader And ((sProperties.eProcessor = eProcTypes.eMC68332) Or (sProperties.eProcessor = eProcTypes.eM16C) _
               Or (sProperties.eProcessor = eProcTypes.eR8C) Or (sProperties.eProcessor = eProcTypes.eTMS320F28)) Then
               GetFunctionDescription(False)
               If bParametrizingActive Then
                  gfrmParametrizing.treeParametrizing(0).Nodes.Clear()
               End If
               Exit Sub
            End If

            bFileFound = False
            Const nHKEY As Integer = HKEY_LOCAL_MACHINE
            Const nSUBKEY As String = "Software\FenneVik 2000\Options"
            Const nENTRY As String = "ParFilePath"
            ' A missing entry returns "", which fails Directory.Exists and skips this folder.
            sFilePath = GetRegistryValue(nHKEY, nSUBKEY, nENTRY, "")
            If Directory.Exists(sFilePath) Then
               bFileFound = SearchParFile(sFilePath, sFileName)
            End If

            If Not bFileFound Then
               If Directory.Exists(sApplicationDataPathReadOnly) Then
                  bFileFound = SearchParFile(sApplicationDataPathReadOnly, sFileName)
               End If
            End If

            If Not bFileFound Then
               bFileFound = SearchParFile(sApplicationPath, sFileName)
            End If

            If bFileFound Then
               Dim sParConfig() As String

               sOpenConfigFile = sFileName

               ' GetFunctionDescription below is passed the negation of
               ' sParFileChanged.bChangedParFile, read after this call.
               ChangedParFile(sFileName)
               sParConfig = OpenParFile(sFileName)

               GetParamList(sParConfig)
               ' The in/out list also receives the access level returned by Hardlock.GetMaxLevel
               ' for the current dongle access mode.
               GetInOutList(sParConfig, sInOutChannel, Hardlock.GetMaxLevel(wDongleAccessMode))
               GetParNumbers(sParConfig)
               GetPLCCommonInfo(sParConfig)
               GetFunctionDescription(Not sParFileChanged.bChangedParFile)

               ReadParFile(sParConfig)

               GetSensorMonitoringList(sParConfig)

               'init Software
               For i = 1 To wMaxCurveCount
                  ' Records are indexed from 1 and the counts come from the readers above; a count
                  ' of zero leaves the menu flag False, and each scan stops at the first named
                  ' entry that matches.
                  If (sCurve(i).sName <> "") And (sCurve(i).bShowMeasurements = False) Then
                     bGraphikMenuCurve = True
                     Exit For
                  End If
               Next i

               For i = 1 To wMaxCurveCount
                  If (sCurve(i).sName <> "") And (sCurve(i).bShowMeasurements = True) Then
                     bGraphikMenuMeasCurve = True
                     Exit For
                  End If
               Next i

               For i = 1 To wMaxMapCount
                  If (sMap(i).sName <> "") And (sMap(i).bShowMeasurements = False) Then
                     bGraphikMenuMap = True
                     Exit For
                  End If
               Next i

               For i = 1 To wMaxMapCount
                  If (sMap(i).sName <> "") And (sMap(i).bShowMeasurements = True) Then
                     bGraphikMenuMeasMap = True
                     Exit For
                  End If
               Next i

               For i = 1 To wMaxProblemCount
                  If sProblem(i).sName <> "" Then
                     bParamTree = True
                     Exit For
                  End If
               Next i
            Else
               ' With no file found, the function description is still loaded, with False.
               GetFunctionDescription(False)
            End If

            If bParametrizingActive Then
               GetParametrizingTree()
            End If

         Catch ex As Exception
            ' Any exception is only displayed, so state stays as far as the reset and loading got.
            MessageBox.Show(ex.ToString)
         End Try

    End Sub

    ''' <summary>
    ''' Returns True when a candidate exists; sFileName is left holding the last name tried, even on
    ''' False.
    ''' </summary>
    Private Function SearchParFile(ByVal sPath As String, ByRef sFileName As String) As Boolean
        Dim sFilePath As String = ""
        Dim no, lParVersion As Integer
        Dim bFoundFile As Boolean = False

        Try
            SearchParFile = False

            ' A trailing backslash is removed unless the path is only "\", so the joined path has
            ' a single separator.
            If Right$(sPath, 1) = "\" And Len(sPath) > 1 Then sPath = Left$(sPath, Len(sPath) - 1)

            sFilePath = sPath & "\" & UCase$(RightString("0000" & Hex$(sVersion.lHardwareTyp), 4))

            If sGovernor.bExtendedSoftwareVersion Then
                ' Example: customer 1, variant 2, change index 3 gives 10000 + 200 + 3 = 10203,
                ' hex 27DB, so "000027DB.par" is tried first, then lower change indexes down to 0.
                lParVersion = sProperties.sSwVersion.lCustomer * 10000 + sProperties.sSwVersion.lVariant * 100
                For no = sProperties.sSwVersion.lChangeIndex To 0 Step -1
                    sFileName = sFilePath & UCase$(RightString("00000000" & Hex$(lParVersion + no), 8)) & ".par"
                    If File.Exists(sFileName) Then
                        SearchParFile = True
                        bFoundFile = True
                        Exit For
                    End If
                Next no
            Else
                ' Example: customer 2, variant 1, change index 5 gives 2105, hex 839, padded to
                ' "0839.par".
                lParVersion = sProperties.sSwVersion.lCustomer * 1000 + sProperties.sSwVersion.lVariant * 100
                For no = sProperties.sSwVersion.lChangeIndex To 0 Step -1
                    sFileName = sFilePath & UCase$(RightString("0000" & Hex$(lParVersion + no), 4)) & ".par"
                    If File.Exists(sFileName) Then
                        SearchParFile = True
                        bFoundFile = True
                        Exit For
                    End If
                Next no
            End If

            If bFoundFile = False Then
                ' Customer 65 gives 65000, hex FDE8, which still fits four digits, while 66 gives
                ' 66000, hex 101D0, which does not; above 65 the ×10000 eight-digit form is used,
                ' e.g. 66 gives "000A1220.par".
                If sProperties.sSwVersion.lCustomer > 65 Then
                    sFileName = sFilePath & UCase$(Right$("00000000" & Hex$(sProperties.sSwVersion.lCustomer * 10000), 8)) & ".par"
                Else
                    sFileName = sFilePath & UCase$(Right$("0000" & Hex$(sProperties.sSwVersion.lCustomer * 1000), 4)) & ".par"
                End If
                bFoundFile = File.Exists(sFileName)
                SearchParFile = bFoundFile
            End If

            If Not bFoundFile Then
                ' The last fallback is the hardware-type prefix followed by "0000.par".
                sFileName = sFilePath & "0000.par"
                SearchParFile = File.Exists(sFileName)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

End Module
