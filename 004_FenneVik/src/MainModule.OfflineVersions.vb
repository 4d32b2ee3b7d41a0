''' <summary>
''' Offline versions (Regler > Ohne Regler, frmVersions): a version file "._pp" beside the data
''' (sApplicationDataPath) names hardware type, hardware, software, parameter and user software
''' number and the parameter definition string of a unit (VersionStruct, read with FileGet like the
''' "._u2" files of modOfflineVersions); choosing it loads that unit's parameter definition
''' without a unit.
''' </summary>
Partial Module MainModule

    ''' <summary>Header of a user version file "._u2": the main version it belongs to.</summary>
    Public Structure UserVersionStruct
        Dim lMainHardwareTyp As Integer
        Dim lMainHardware As Integer
        Dim lMainSoftware As Integer
        Dim lUserSoftware As Integer
        Dim sParDefString As String
    End Structure

    ''' <summary>Reads the version of a "._pp" file; sVers.sParDefString stays Nothing when the file is no version file.</summary>
    Public Sub ReadPPFile(ByVal sFileName As String, ByRef sVers As VersionStruct)
        Dim wFile As Integer
        sVers = New VersionStruct
        If Not IO.File.Exists(sFileName) Then Exit Sub
        Try
            wFile = FreeFile()
            FileOpen(wFile, sFileName, OpenMode.Binary, OpenAccess.Read)
            FileGet(wFile, sVers, 1)
        Catch ex As Exception
            sVers = New VersionStruct
        Finally
            If wFile <> 0 Then FileClose(wFile)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the version of sMainVersion (and of the user version file sUserVersion, when given)
    ''' the current one offline: its system properties and parameter definition are loaded and the
    ''' open windows learn of the new version. bShowMessages tells the user when the version or its
    ''' definition cannot be found. True when the definition was loaded.
    ''' </summary>
    Public Function SetNewVersion(ByVal sMainVersion As String, ByVal sUserVersion As String, ByVal bShowMessages As Boolean, ByVal bRebuildLists As Boolean) As Boolean
        Dim sNewVersion As New VersionStruct
        Dim sFile As String = sMainVersion
        Try
            If Not IO.Path.IsPathRooted(sFile) Then sFile = sApplicationDataPath & "\" & sFile
            ReadPPFile(sFile, sNewVersion)
            If sNewVersion.sParDefString Is Nothing Then
                If bShowMessages Then NORROLIXMsgBox(sLanguage(197) & ": " & sMainVersion, 48, "FenneVik", -1)
                Return False
            End If
            If sUserVersion <> "" Then
                Dim sUser As New UserVersionStruct
                Dim sUserFile As String = If(IO.Path.IsPathRooted(sUserVersion), sUserVersion, sApplicationDataPath & "\" & sUserVersion)
                If IO.File.Exists(sUserFile) Then
                    Dim wFile As Integer = FreeFile()
                    FileOpen(wFile, sUserFile, OpenMode.Binary, OpenAccess.Read)
                    FileGet(wFile, sUser, 1)
                    FileClose(wFile)
                    sNewVersion.lUserSoftware = sUser.lUserSoftware
                End If
            End If
            sVersion = sNewVersion
            sGovernor = New GovernorStruct
            sProperties = GetSystemProperties(sVersion, sVersion.lSoftware > &HFFFF)
            sCurrentPPFile = sFile
            GetProblems()
            If sOpenConfigFile = "" Then
                If bShowMessages Then NORROLIXMsgBox(sLanguage(197) & ": " & sMainVersion, 48, "FenneVik", -1)
                Return False
            End If
            bVersionInit = True
            OpenFormsStatusChange(eCommStatus.eVersionChange, 0, False)
            If bRebuildLists Then AllListsRebuild(False, False)
            SetStatus(0)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>A duration in seconds as "1d 02:03:04" (days only when there are any).</summary>
    Public Function ConvertDurationToDHMS(ByVal fSeconds As Double) As String
        Dim tsDuration As TimeSpan = TimeSpan.FromSeconds(Math.Max(0, fSeconds))
        Dim sTime As String = String.Format("{0:00}:{1:00}:{2:00}", tsDuration.Hours, tsDuration.Minutes, tsDuration.Seconds)
        If tsDuration.Days > 0 Then sTime = tsDuration.Days & "d " & sTime
        Return sTime
    End Function

End Module
