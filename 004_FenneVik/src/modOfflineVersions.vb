Imports System.Data.SQLite
Imports System.IO

Module modOfflineVersions

    Public Const kRecentVersionsCount As Integer = 10
    Public Const sVersionDBName As String = "VersionsNet1.sqlite"
    Public sRecentVersions As New List(Of String)

    Public Class clsSwInfo
        Public Property lID As Integer
        Public Property sFileName As String
        Public Property sFileTime As DateTime
        Public Property lHw As Integer
        Public Property lHwType As Integer
        Public Property lSw As Integer
        ''' <summary>
        ''' Set only when the version passed GetAllowedVersion.
        ''' </summary>
        Public Property sProperties As SystemPropertyStruct
        Public Property bValidVersion As Boolean
        ''' <summary>
        ''' Empty for "._pp" files; for "._u2" files, the name of the parameter file they belong to.
        ''' </summary>
        Public Property sMainFileName As String
    End Class
    Public Class clsVariante
        Public Property Software As New Dictionary(Of String, clsSwInfo)
    End Class
    Public Class clsType
        Public Property Variante As New Dictionary(Of String, clsVariante)
    End Class
    Public Class clsCustomer
        Public Property Type As New Dictionary(Of String, clsType)
    End Class
    Public Class clsSystem
        Public Property Customer As New Dictionary(Of String, clsCustomer)
    End Class
    Public Class clsSwMain
        Public Property System As New Dictionary(Of String, clsSystem)
    End Class
    ''' <summary>
    ''' Tree of revision, system, customer, hardware type, variant and software name, filled by
    ''' AddVersionToDictionary.
    ''' </summary>
    Dim sVersionsDict As New Dictionary(Of String, clsSwMain)
    ''' <summary>
    ''' Loads the cache, scans the data folder for "._pp" and "._u2" files, and removes rows whose
    ''' files are gone. Returns the number of revisions, or 0 after an exception.
    ''' </summary>
    Public Function GetDataBaseVersions() As Integer

        Dim sVersionList As New Dictionary(Of String, clsSwInfo)
        Dim sVersionsDB As SQLite.SQLiteConnection = Nothing
        Try
            sVersionsDict.Clear()
            sVersionList.Clear()
            GetVersionsFromDataBase(sVersionsDB, sVersionList)

            Dim di As New DirectoryInfo(sApplicationDataPath & "\")
            Dim aryFi As FileInfo() = di.GetFiles("*._pp")
            BuildVersions(sVersionsDB, aryFi, sVersionList)
            aryFi = di.GetFiles("*._u2")
            BuildVersions(sVersionsDB, aryFi, sVersionList)

            ' Rows still flagged invalid belong to files that were not found again in this scan,
            ' so they are dropped from the cache.
            For Each sKeyValuePair As KeyValuePair(Of String, clsSwInfo) In sVersionList
                If sKeyValuePair.Value.bValidVersion = False Then
                    Using cmd As SQLiteCommand = sVersionsDB.CreateCommand()
                        cmd.CommandText = "DELETE FROM Versions WHERE ID=@ID"
                        cmd.Parameters.AddWithValue("@ID", sKeyValuePair.Value.lID)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
            Next
            ' Only reached when no exception occurred.
            sVersionsDB.Close()
            sVersionsDB = Nothing
            Return sVersionsDict.Count
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
    Public Sub GetVersionsFromDataBase(ByRef sVersionsDB As SQLite.SQLiteConnection, ByRef sDict As Dictionary(Of String, clsSwInfo))
        Try
            Dim sPath As String = sApplicationDataPath & "/" & sVersionDBName
            If File.Exists(sPath) Then
                ' The path is passed to SQLite with forward slashes only.
                sVersionsDB = New SQLiteConnection(String.Format("Data Source = {0}", Replace(sPath, "\", "/")))
                sVersionsDB.Open()
                Using cmd As SQLiteCommand = sVersionsDB.CreateCommand()
                    cmd.CommandText = "SELECT * FROM Versions"
                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim sSw As New clsSwInfo
                            sSw.lID = GetReaderInteger(reader, "ID")
                            sSw.sFileName = GetReaderString(reader, "FileName")
                            sSw.sFileTime = GetRecordingTimeDate(GetReaderString(reader, "FileTime"))
                            sSw.lHw = GetReaderInteger(reader, "HW")
                            sSw.lHwType = GetReaderInteger(reader, "HWType")
                            sSw.lSw = GetReaderInteger(reader, "SW")
                            sSw.sMainFileName = GetReaderString(reader, "MainFileName")
                            ' Starts as invalid; BuildVersions sets it for every cached file that
                            ' still exists.
                            sSw.bValidVersion = False
                            ' FileName is the key, so a duplicate name in the table makes Add
                            ' throw; the catch below shows it and only the rows read so far are
                            ' kept.
                            sDict.Add(sSw.sFileName, sSw)
                        End While
                        reader.Close()
                    End Using
                End Using
            Else
                ' Opening the connection creates the empty database file; the table is created
                ' next, and with no rows every file found counts as new.
                sVersionsDB = New SQLiteConnection(String.Format("Data Source = {0}", Replace(sPath, "\", "/")))
                sVersionsDB.Open()
                Dim sSQLString As String = "Create Table 'Versions'('ID'             INTEGER PRIMARY KEY AUTOINCREMENT," & _
                                           " 'FileName'       TEXT," & _
                                           " 'FileTime'       TEXT," & _
                                           " 'HW'             INTEGER," & _
                                           " 'HWType'         INTEGER," & _
                                           " 'SW'             INTEGER," & _
                                           " 'MainFileName'   TEXT);"

                RunDBCommand(sSQLString, sVersionsDB)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a sorted list of backslash-separated browse paths from the version tree; the list
    ''' passed in is replaced, not extended.
    ''' </summary>
    Public Sub BuildVersionLists(ByVal lListIndex As Integer, ByRef sVersionPathList As List(Of String))

        sVersionPathList = New List(Of String)

        For Each sKeyValuePair As KeyValuePair(Of String, clsSwMain) In sVersionsDict
            For Each sKeyValuePairSystem As KeyValuePair(Of String, clsSystem) In sVersionsDict(sKeyValuePair.Key).System
                For Each sKeyValuePairCustomer As KeyValuePair(Of String, clsCustomer) In sVersionsDict(sKeyValuePair.Key).System(sKeyValuePairSystem.Key).Customer
                    For Each sKeyValuePairType As KeyValuePair(Of String, clsType) In sVersionsDict(sKeyValuePair.Key).System(sKeyValuePairSystem.Key).Customer(sKeyValuePairCustomer.Key).Type
                        For Each SkeyValuePairVariante As KeyValuePair(Of String, clsVariante) In sVersionsDict(sKeyValuePair.Key).System(sKeyValuePairSystem.Key).Customer(sKeyValuePairCustomer.Key).Type(sKeyValuePairType.Key).Variante
                            For Each sKeyValuePairSoftware As KeyValuePair(Of String, clsSwInfo) In sVersionsDict(sKeyValuePair.Key).System(sKeyValuePairSystem.Key).Customer(sKeyValuePairCustomer.Key).Type(sKeyValuePairType.Key).Variante(SkeyValuePairVariante.Key).Software

                                Dim sSwStruct As SoftwareVersionStruct
                                Dim sSystemPath As String
                                Dim sBasisPath As String
                                Dim sCustomPath As String
                                Dim sTypePath As String
                                Dim sVariantePath As String
                                Dim sSwName As String
                                With sKeyValuePairSoftware.Value

                                    sSwStruct = GetCustomerVersionText(.sProperties.sSoftwareVersionName, .sProperties.sSystemName & "\")

                                    ' A revision folder appears only when there is more than one
                                    ' revision to choose between.
                                    If sVersionsDict.Count > 1 Then
                                        If lListIndex = 1 Then
                                            ' With list 1 the revision folder is added only if
                                            ' this system exists in both of the first two
                                            ' revisions in the dictionary's enumeration order.
                                            If sVersionsDict(sVersionsDict.ElementAt(0).Key).System.ContainsKey(sKeyValuePairSystem.Key) AndAlso sVersionsDict(sVersionsDict.ElementAt(1).Key).System.ContainsKey(sKeyValuePairSystem.Key) Then
                                                sBasisPath = sKeyValuePair.Key & "\"
                                            Else
                                                sBasisPath = ""
                                            End If
                                        Else
                                            sBasisPath = sKeyValuePair.Key & "\"
                                        End If
                                    Else
                                        sBasisPath = ""
                                    End If

                                    sSystemPath = Replace(.sProperties.sSystemName, "Bootloader ", "Bootloader\") & "\"
                                    ' InStr = 1 means the name starts with the prefix; brackets
                                    ' are dropped and the first space after the prefix becomes a
                                    ' subfolder.
                                    If InStr(1, sSystemPath, "Peripheral Expansion") = 1 Then
                                        sSystemPath = Replace(sSystemPath, "(", "")
                                        sSystemPath = Replace(sSystemPath, ")", "")
                                        sSystemPath = Replace(sSystemPath, "Peripheral Expansion ", "Peripheral Expansion\")
                                    End If
                                    If InStr(1, sSystemPath, "Positioner") = 1 Then
                                        sSystemPath = Replace(sSystemPath, "(", "")
                                        sSystemPath = Replace(sSystemPath, ")", "")
                                        sSystemPath = Replace(sSystemPath, "Positioner ", "Positioner\")
                                    End If
                                    If InStr(1, sSystemPath, "XIOS") = 1 Then
                                        ' A bare "XIOS" is given its own subfolder so it sits at
                                        ' the same depth as "XIOS xyz", which becomes "XIOS\xyz\".
                                        If sSystemPath = "XIOS\" Then
                                            sSystemPath = "XIOS\XIOS\"
                                        Else
                                            sSystemPath = Replace(sSystemPath, "XIOS ", "XIOS\")
                                        End If
                                    End If

                                    sCustomPath = sSwStruct.sCustomerNumber & " " & sSwStruct.sCustomerName & "\"

                                    If sKeyValuePairCustomer.Value.Type.Count > 1 Then
                                        ' Only customers with more than one type get a type
                                        ' folder, e.g. lHwType 1234 gives " 12.34".
                                        sTypePath = sLanguage(934) & Format(.lHwType, " 00\.00") & "\"
                                    Else
                                        sTypePath = ""
                                    End If

                                    If sKeyValuePairType.Value.Variante.Count > 1 Then
                                        sVariantePath = sSwStruct.sVariante
                                    Else
                                        sVariantePath = ""
                                    End If

                                    If .sMainFileName <> "" Then
                                        ' Four characters of the user file name are read as hex
                                        ' and shown as a version, e.g. "3039" = 12345 gives
                                        ' "12.3.45". Characters that are not hex make Long.Parse
                                        ' throw.
                                        sSwName = .sProperties.sSoftwareVersionName & "\User: " & Format(Long.Parse(MidString(.sFileName, 4, 4), System.Globalization.NumberStyles.HexNumber), "00\.0\.00") & "\" & .sFileName
                                    Else
                                        sSwName = .sProperties.sSoftwareVersionName & "\" & .sFileName
                                    End If

                                    ' List 0 orders revision, system, customer; list 1 puts the
                                    ' customer first; any other index leaves out customer and
                                    ' variant.
                                    Select Case lListIndex
                                        Case 0
                                            sVersionPathList.Add(sBasisPath & sSystemPath & sCustomPath & sTypePath & sVariantePath & sSwName)
                                        Case 1
                                            sVersionPathList.Add(sCustomPath & sSystemPath & sBasisPath & sTypePath & sVariantePath & sSwName)
                                        Case Else
                                            sVersionPathList.Add(sBasisPath & sSystemPath & sTypePath & sSwName)
                                    End Select
                                End With
                            Next
                        Next
                    Next
                Next
            Next
        Next
        ' Sorting makes the order independent of dictionary enumeration order.
        sVersionPathList.Sort()
    End Sub
    Private Sub BuildVersions(ByRef sVersionsDB As SQLite.SQLiteConnection, ByRef fileList As FileInfo(), ByRef sDict As Dictionary(Of String, clsSwInfo))

        Dim sLocalVersion As New VersionStruct
        Dim sFileVersion As New VersionStruct
        Dim sUserVersion As New UserVersionStruct
        Dim sSystemProperty As New SystemPropertyStruct
        For Each foundFile In fileList
            ' Only names of 12 or 16 characters are handled; 12 matches the main file pattern
            ' built below (four hex digits of hardware type, four of software, "._pp"). Files with
            ' other lengths are neither deleted nor marked valid, so any database row for them is
            ' removed afterwards.
            If foundFile.Name.Length = 12 Or foundFile.Name.Length = 16 Then
                If sDict.ContainsKey(foundFile.Name) Then
                    sDict(foundFile.Name).bValidVersion = True
                    ' The times are compared as text at their default ToString resolution, so a
                    ' change below one second does not rewrite the row.
                    If sDict(foundFile.Name).sFileTime.ToString <> foundFile.LastWriteTime.ToString Then
                        sDict(foundFile.Name).sFileTime = foundFile.LastWriteTime
                        Using cmd As SQLiteCommand = sVersionsDB.CreateCommand()
                            cmd.CommandText = "Update Versions set FileTime = @FileTime Where ID = @ID;"
                            cmd.Parameters.AddWithValue("@FileTime", GetInvariantTimeString(foundFile.LastWriteTime))
                            cmd.Parameters.AddWithValue("@ID", sDict(foundFile.Name).lID)
                            cmd.ExecuteNonQuery()
                        End Using
                    End If
                Else
                    Dim sNewVersion As New clsSwInfo
                    Dim bValidVersion As Boolean = False
                    If foundFile.Extension = "._u2" Then
                        Dim lPar_U2_FileNo As Integer = FreeFile()
                        FileOpen(lPar_U2_FileNo, sApplicationDataPath & "\" & foundFile.Name, OpenMode.Binary, OpenAccess.Read)
                        FileGet(lPar_U2_FileNo, sUserVersion, 1)
                        FileClose(lPar_U2_FileNo)
                        If sUserVersion.sParDefString IsNot Nothing Then
                            bValidVersion = True
                            With sFileVersion
                                .lHardware = sUserVersion.lMainHardware
                                .lHardwareTyp = sUserVersion.lMainHardwareTyp
                                .lSoftware = sUserVersion.lMainSoftware
                                ' Hardware type and software are each written as four upper-case
                                ' hex digits, e.g. &H12 and &H345 give "00120345._pp". Values
                                ' above &HFFFF lose their upper digits to Right.
                                sNewVersion.sMainFileName = (Right("0000" & Hex(.lHardwareTyp), 4) & Right("0000" & Hex(.lSoftware), 4)).ToUpper & "._pp"
                            End With
                        Else
                            bValidVersion = False
                        End If
                    Else
                        ReadPPFile(sApplicationDataPath & "\" & foundFile.Name, sFileVersion)
                        If sFileVersion.sParDefString IsNot Nothing Then
                            bValidVersion = True
                        Else
                            bValidVersion = False
                        End If
                        sNewVersion.sMainFileName = ""
                    End If

                    If bValidVersion Then
                        ' A hardware type of 0 falls back to the hardware number before it is
                        ' stored, so the cache and the type folder always carry a type.
                        If sFileVersion.lHardwareTyp = 0 Then
                            sFileVersion.lHardwareTyp = sFileVersion.lHardware
                        End If
                        sNewVersion.sFileName = foundFile.Name
                        sNewVersion.sFileTime = foundFile.LastWriteTime
                        sNewVersion.lHw = sFileVersion.lHardware
                        sNewVersion.lHwType = sFileVersion.lHardwareTyp
                        sNewVersion.lSw = sFileVersion.lSoftware
                        sNewVersion.bValidVersion = True
                        Using cmd As SQLiteCommand = sVersionsDB.CreateCommand()
                            cmd.CommandText = "INSERT INTO Versions(FileName, FileTime, HW, HWType, SW, MainFileName) VALUES (@FileName, @FileTime, @HW, @HWType, @SW, @MainFileName);"
                            cmd.Parameters.AddWithValue("@FileName", foundFile.Name)
                            cmd.Parameters.AddWithValue("@FileTime", GetInvariantTimeString(foundFile.LastWriteTime))
                            cmd.Parameters.AddWithValue("@HW", sFileVersion.lHardware)
                            cmd.Parameters.AddWithValue("@HWType", sFileVersion.lHardwareTyp)
                            cmd.Parameters.AddWithValue("@SW", sFileVersion.lSoftware)
                            cmd.Parameters.AddWithValue("@MainFileName", sNewVersion.sMainFileName)
                            cmd.ExecuteNonQuery()
                            ' The new row's AUTOINCREMENT ID is read on the same connection so
                            ' later scans can update or delete this row by ID.
                            cmd.CommandText = "SELECT last_insert_rowid();"
                            sNewVersion.lID = CInt(cmd.ExecuteScalar)
                        End Using
                        sDict.Add(sNewVersion.sFileName, sNewVersion)
                    Else
                        ' Unreadable files are removed from disk and never get a row; a failing
                        ' delete is ignored and the file is simply read again next scan.
                        Try
                            My.Computer.FileSystem.DeleteFile(sApplicationDataPath & "\" & foundFile.Name)
                        Catch ex As Exception

                        End Try
                    End If
                End If
                If sDict.ContainsKey(foundFile.Name) Then
                    With sDict(foundFile.Name)
                        sLocalVersion.lHardware = .lHw
                        sLocalVersion.lHardwareTyp = .lHwType
                        sLocalVersion.lSoftware = .lSw
                        sSystemProperty.Initialize()
                        sSystemProperty = GetSystemProperties(sLocalVersion, foundFile.Name.Length = 16)

                        ' A parameter file is shown only if its name without extension matches
                        ' sHwSwVersion, ignoring case; user files skip this check. Both must pass
                        ' GetAllowedVersion. Entries that fail stay in the database but not in the
                        ' tree.
                        If LeftString(foundFile.Name, foundFile.Name.Length - 4).ToLower = sSystemProperty.sHwSwVersion.ToLower OrElse InStr(foundFile.Name, "._u2") > 0 Then
                            If GetAllowedVersion(sSystemProperty, False, False, 0, True) Then
                                .sProperties = sSystemProperty
                                AddVersionToDictionary(sDict(foundFile.Name))
                            End If
                        End If
                    End With
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Files the entry under revision, system, customer, type and variant, creating any missing
    ''' level. Customer is three digits (7 gives "007"), variant two (3 gives "03"), type "00.00"
    ''' (1234 gives "12.34").
    ''' </summary>
    Private Sub AddVersionToDictionary(ByRef sSw As clsSwInfo)

        Dim sRevision As String
        Dim sType As String
        Dim sVariante As String
        Dim sCustomer As String
        Dim sSoftware As String
        With sSw
            ' The revision key is localized text, so it differs between basis and other software.
            If .sProperties.bBasisSoftware Then
                sRevision = sLanguage(514)
            Else
                sRevision = sLanguage(17)
            End If
            sType = Format(.lHwType, "00\.00")
            sVariante = Format(.sProperties.sSwVersion.lVariant, "00")
            sCustomer = Format(.sProperties.sSwVersion.lCustomer, "000")


            sSoftware = .sProperties.sSoftwareVersionName
            If .sMainFileName <> "" Then
                ' The user version suffix keeps several user files for one main version under
                ' separate keys. When a software key already exists, the later entry is not added.
                sSoftware &= "-" & Format(Long.Parse(MidString(.sFileName, 4, 4), System.Globalization.NumberStyles.HexNumber), "00\.0\.00")
            End If


            If Not sVersionsDict.ContainsKey(sRevision) Then
                sVersionsDict.Add(sRevision, New clsSwMain)
            End If
            If Not sVersionsDict(sRevision).System.ContainsKey(.sProperties.sSystemName) Then
                sVersionsDict(sRevision).System.Add(.sProperties.sSystemName, New clsSystem)
            End If
            If Not sVersionsDict(sRevision).System(.sProperties.sSystemName).Customer.ContainsKey(sCustomer) Then
                sVersionsDict(sRevision).System(.sProperties.sSystemName).Customer.Add(sCustomer, New clsCustomer)
            End If
            If Not sVersionsDict(sRevision).System(.sProperties.sSystemName).Customer(sCustomer).Type.ContainsKey(sType) Then
                sVersionsDict(sRevision).System(.sProperties.sSystemName).Customer(sCustomer).Type.Add(sType, New clsType)
            End If
            If Not sVersionsDict(sRevision).System(.sProperties.sSystemName).Customer(sCustomer).Type(sType).Variante.ContainsKey(sVariante) Then
                sVersionsDict(sRevision).System(.sProperties.sSystemName).Customer(sCustomer).Type(sType).Variante.Add(sVariante, New clsVariante)
            End If
            If Not sVersionsDict(sRevision).System(.sProperties.sSystemName).Customer(sCustomer).Type(sType).Variante(sVariante).Software.ContainsKey(sSoftware) Then
                sVersionsDict(sRevision).System(.sProperties.sSystemName).Customer(sCustomer).Type(sType).Variante(sVariante).Software.Add(sSoftware, sSw)
            End If
        End With
    End Sub
    Public Sub DeleteVersionsDictionary()
        sVersionsDict.Clear()
    End Sub
    ''' <summary>
    ''' An existing entry moves to the end, so the list runs oldest to newest; past the limit the
    ''' oldest entry at index 0 is dropped, one per call.
    ''' </summary>
    Public Sub AddRecentVersion(ByVal sVersion As String)

        If sRecentVersions.Contains(sVersion) Then sRecentVersions.Remove(sVersion)
        sRecentVersions.Add(sVersion)

        If sRecentVersions.Count > kRecentVersionsCount Then
            sRecentVersions.RemoveAt(0)
        End If

    End Sub
End Module
