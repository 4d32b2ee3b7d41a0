Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading.Tasks
Imports WinDashboard

Module Files
    ''' <summary>
    ''' Write time and change flag of the parameter file, kept current by ChangedParFile.
    ''' </summary>
    Public Structure LastChangedFile
        Dim LastWriteTime As DateTime
        Dim bChangedParFile As Boolean
    End Structure


    ' Save last written time of parameter file
    Public sParFileChanged As LastChangedFile

#Region "API Declarations"
    ''' <summary>
    ''' CP_ACP and CP_NONE share the value 0.
    ''' </summary>
    Private Const CP_ACP As Short = 0
    Private Const CP_NONE As Short = 0
    Private Const CP_TAIWAN As Short = 950
    Private Const CP_WESTEUROPE As Short = 1252
    Private Const CP_UTF8 As Int32 = 65001

    Private Declare Function WideCharToMultiByte Lib "kernel32" (ByVal CodePage As Integer, ByVal dwFlags As Integer, ByVal lpWideCharStr As Integer, ByVal cchWideChar As Integer, ByVal lpMultiByteStr As Integer, ByVal cbMultiByte As Integer, ByVal lpDefaultChar As Integer, ByVal lpUsedDefaultChar As Integer) As Integer
    Private Declare Function MultiByteToWideChar Lib "kernel32" (ByVal CodePage As Integer, ByVal dwFlags As Integer, ByVal lpMultiByteStr As Integer, ByVal cbMultiByte As Integer, ByVal lpWideCharStr As Integer, ByVal cchWideChar As Integer) As Integer
    ''' <summary>
    ''' The ANSI entry point is bound, so the path passes through the system code page on the way
    ''' in.
    ''' </summary>
    Private Function PathIsRelative(ByVal pszPath As String) As Integer
        ' Managed stand-in for shlwapi: Windows rules, so "C:\x", "\x" and "/x" are absolute here too.
        If pszPath.StartsWith("\") Or pszPath.StartsWith("/") Or (pszPath.Length >= 2 AndAlso pszPath(1) = ":"c) Then Return 0
        Return 1
    End Function
#End Region

    ''' <summary>
    ''' Holds the printer selected in LoadIniFile.
    ''' </summary>
    Private pd As New Printing.PrintDocument
    Public sCommentarForPrintForm As String = String.Empty


    ''' <summary>
    ''' Reads the language index from the registry, detecting it from the UI culture on first start,
    ''' then loads the texts. Errors are shown and swallowed.
    ''' </summary>
    Public Sub LoadLanguageText()
        Dim sSection As String
        Dim sEntry As String
        Dim lValue As Integer

        Try
            ' read language index from registry
            sSection = "Options"
            sEntry = "Language"
            lValue = -1
            wLanguageIndex = GetRegistry(sSection, sEntry, lValue)

            ' -1 is the default passed to GetRegistry, so it means no value was saved. The
            ' detected index is stored at once, so detection runs only on the first start.
            ' Detection never picks index 4, and every culture not listed gets 1.
            If wLanguageIndex = -1 Then
                'No language index saved ever, try to detect system language
                Select Case CShort(Globalization.CultureInfo.CurrentUICulture.LCID)
                    Case 1031, 2055, 3079, 4103, 5127 'de
                        wLanguageIndex = 0
                    Case 1036, 2060, 3084, 4108, 5132, 6156 'fr
                        wLanguageIndex = 3
                    Case 1049, 1058 ' ru, uk
                        wLanguageIndex = 2
                    Case Else
                        wLanguageIndex = 1
                End Select
                sSection = "Options"
                sEntry = "Language"
                SetRegistry(sSection, sEntry, wLanguageIndex)
            End If

            ' check language value
            ValueRangeChecking(wLanguageIndex, 0, 4, 1, 1)

            ' read language text-file
            GetLanguageText()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Loads all interface texts into sLanguage, indexed by text number, using VB FileGet on a
    ''' binary file. The file holds the highest column index, then records of string arrays. Element
    ''' 0 is the text number, and element n+1 is the text for language index n. So language n needs
    ''' n &lt;= wMaxLanguage-1; otherwise index 1 is used for this load, without writing it to the
    ''' registry. Without the file, or on any read error, the program ends: End in interactive mode,
    ''' ExitProcess(2006) in command mode.
    ''' </summary>
    Public Sub GetLanguageText()
        Dim sName As String = ""
        Dim sLine As String = ""
        Dim ninput As Short
        Dim lTextNumber As Integer, sHelp() As String, i As Short, wMaxTextNumber As Short

        Try
            ' read language file
            ReDim sLanguage(0)
            sName = sApplicationPath & "\FenneVik2000-b.lng"

            If File.Exists(sName) Then
                ninput = FreeFile()
                FileOpen(ninput, sName, OpenMode.Binary, OpenAccess.Read)

                ' read max array index of saved language strings
                FileGet(ninput, wMaxLanguage)

                ' read all strings from file
                ReDim sHelp(wMaxLanguage)

                ' check, if language file for required language exists!
                If wLanguageIndex > wMaxLanguage - 1 Then wLanguageIndex = 1

                ' only 4 Languages exist!!!!
                If wLanguageIndex > 4 Then wLanguageIndex = 1

                wMaxTextNumber = 0
                ReDim Preserve sLanguage(wMaxTextNumber)
                While Not EOF(ninput)
                    FileGet(ninput, sHelp)
                    For i = 0 To sHelp.Length - 1
                        ' FileGet leaves unused elements as Nothing. Turning them into "" keeps
                        ' Nothing away from Encoding.GetBytes.
                        If sHelp(i) Is Nothing Then sHelp(i) = ""
                    Next i
                    ' Val gives 0 for blank or non-numeric first elements, and those records are
                    ' skipped. The number, held in lTextNumber, becomes the array index. The array
                    ' grows to the largest number seen, and gaps stay Nothing.
                    lTextNumber = Val(sHelp(0))
                    If lTextNumber <> 0 Then
                        If lTextNumber > wMaxTextNumber Then
                            wMaxTextNumber = CShort(lTextNumber)
                            ReDim Preserve sLanguage(wMaxTextNumber)
                        End If
                        Select Case lTextNumber
                            Case 1785
                                ' Texts 1785 to 1788 and 1792 are always taken from one fixed
                                ' column each, whatever the selected language, and each has its
                                ' own code page.
                                sLanguage(lTextNumber) = System.Text.Encoding.GetEncoding(1252).GetString(System.Text.Encoding.Default.GetBytes(sHelp(1)))
                            Case 1786
                                sLanguage(lTextNumber) = System.Text.Encoding.GetEncoding(1252).GetString(System.Text.Encoding.Default.GetBytes(sHelp(2)))
                            Case 1787
                                sLanguage(lTextNumber) = System.Text.Encoding.GetEncoding(1252).GetString(System.Text.Encoding.Default.GetBytes(sHelp(4)))
                            Case 1788
                                sLanguage(lTextNumber) = System.Text.Encoding.GetEncoding(1251).GetString(System.Text.Encoding.Default.GetBytes(sHelp(3)))
                            Case 1792
                                sLanguage(lTextNumber) = System.Text.Encoding.GetEncoding(936).GetString(System.Text.Encoding.Default.GetBytes(sHelp(5)))
                            Case Else
                                ' The string arrived through the system ANSI code page. Turning it
                                ' back into those bytes and decoding them with 1251, 936 or 1252
                                ' reads the text in the code page of its language instead of the
                                ' system one.
                                If wLanguageIndex = 2 Then  'Russisch=CP1251
                                    sLanguage(lTextNumber) = System.Text.Encoding.GetEncoding(1251).GetString(System.Text.Encoding.Default.GetBytes(sHelp(wLanguageIndex + 1)))
                                ElseIf wLanguageIndex = 4 Then
                                    sLanguage(lTextNumber) = System.Text.Encoding.GetEncoding(936).GetString(System.Text.Encoding.Default.GetBytes(sHelp(wLanguageIndex + 1)))
                                Else
                                    sLanguage(lTextNumber) = System.Text.Encoding.GetEncoding(1252).GetString(System.Text.Encoding.Default.GetBytes(sHelp(wLanguageIndex + 1)))
                                End If
                        End Select
                    End If
                End While

                ' Leaves 50 spare entries above the highest text number. Any index beyond that
                ' raises IndexOutOfRangeException.
                ReDim Preserve sLanguage(wMaxTextNumber + 50)
                FileClose(ninput)
                ' The collection is recreated on every load, so reloading does not collide with
                ' old keys. Keys are "c" plus the text number. A number repeated within the file
                ' makes Add throw, which ends the program through the Catch below.
                colConfigError = New Collection

                'load Configuration error messages
                sName = sApplicationPath & "\ConfigErrors-b.lng"
                If File.Exists(sName) Then
                    ninput = FreeFile()
                    FileOpen(ninput, sName, OpenMode.Binary, OpenAccess.Read)

                    ' read max array index of saved language strings
                    FileGet(ninput, wMaxLanguage)

                    ' read all strings from file
                    ReDim sHelp(wMaxLanguage)

                    ' check, if language file for required language exists!
                    If wLanguageIndex > wMaxLanguage - 1 Then wLanguageIndex = 1
                    If wLanguageIndex > 4 Then wLanguageIndex = 1
                    While Not EOF(ninput)
                        FileGet(ninput, sHelp)
                        lTextNumber = Val(sHelp(0))
                        sLine = sHelp(wLanguageIndex + 1)
                        ' Records with an empty text for the selected language are not stored.
                        If lTextNumber <> 0 And sLine <> "" Then
                            colConfigError.Add(sLine, "c" & lTextNumber)
                        End If
                    End While
                    FileClose(ninput)
                End If

                'create Can Bus Texts
                sCanTypesShort(0) = "DC"
                sCanTypesShort(1) = "GC"
                sCanTypesShort(2) = "PE"
                sCanTypesShort(3) = "IM"
                sCanTypesShort(4) = "MC"
                sCanTypesShort(5) = "AC"
                sCanTypesShort(6) = "CM"
                sCanTypesShort(7) = "PC"
                sCanTypesShort(8) = sLanguage(934) & " 8"
                sCanTypesShort(9) = sLanguage(934) & " 9"
                sCanTypesShort(10) = sLanguage(934) & " 10"
                sCanTypesShort(11) = sLanguage(934) & " 11"
                sCanTypesShort(12) = sLanguage(934) & " 12"
                sCanTypesShort(13) = sLanguage(934) & " 13"
                sCanTypesShort(14) = sLanguage(934) & " 14"
                sCanTypesShort(15) = "ALL"

                sCanTypesShort2(0) = "NORROLIX-CAN " & sCanTypesShort(0)
                sCanTypesShort2(1) = "NORROLIX-CAN " & sCanTypesShort(1)
                sCanTypesShort2(2) = "NORROLIX-CAN " & sCanTypesShort(2)
                sCanTypesShort2(3) = "NORROLIX-CAN " & sCanTypesShort(3)
                sCanTypesShort2(4) = "NORROLIX-CAN " & sCanTypesShort(4)
                sCanTypesShort2(5) = "NORROLIX-CAN " & sCanTypesShort(5)
                sCanTypesShort2(6) = "NORROLIX-CAN " & sCanTypesShort(6)
                sCanTypesShort2(7) = "NORROLIX-CAN " & sCanTypesShort(7)
                sCanTypesShort2(8) = "NORROLIX-CAN " & sCanTypesShort(8)
                sCanTypesShort2(9) = "NORROLIX-CAN " & sCanTypesShort(9)
                sCanTypesShort2(10) = "NORROLIX-CAN " & sCanTypesShort(10)
                sCanTypesShort2(11) = "NORROLIX-CAN " & sCanTypesShort(11)
                sCanTypesShort2(12) = "NORROLIX-CAN " & sCanTypesShort(12)
                sCanTypesShort2(13) = "NORROLIX-CAN " & sCanTypesShort(13)
                sCanTypesShort2(14) = "NORROLIX-CAN " & sCanTypesShort(14)
                sCanTypesShort2(15) = "NORROLIX-CAN " & sCanTypesShort(15)

                ' sCanTypes comes from sLanguage, and sCanTypesMiddle and sCanTypesLong are built
                ' from it. All of these tables therefore have to be rebuilt after every language
                ' load. Entries 8 to 14 append their slot number to one shared text.
                sCanTypes(0) = sLanguage(409)
                sCanTypes(1) = sLanguage(42)
                sCanTypes(2) = sLanguage(347)
                sCanTypes(3) = sLanguage(1171)
                sCanTypes(4) = sLanguage(411)
                sCanTypes(5) = sLanguage(1247)
                sCanTypes(6) = sLanguage(410)
                sCanTypes(7) = sLanguage(413)
                sCanTypes(8) = sLanguage(136) & " 8"
                sCanTypes(9) = sLanguage(136) & " 9"
                sCanTypes(10) = sLanguage(136) & " 10"
                sCanTypes(11) = sLanguage(136) & " 11"
                sCanTypes(12) = sLanguage(136) & " 12"
                sCanTypes(13) = sLanguage(136) & " 13"
                sCanTypes(14) = sLanguage(136) & " 14"
                sCanTypes(15) = sLanguage(1379)

                sCanTypesMiddle(0) = sCanTypesShort(0) & " " & sCanTypes(0)
                sCanTypesMiddle(1) = sCanTypesShort(1) & " " & sCanTypes(1)
                sCanTypesMiddle(2) = sCanTypesShort(2) & " " & sCanTypes(2)
                sCanTypesMiddle(3) = sCanTypesShort(3) & " " & sCanTypes(3)
                sCanTypesMiddle(4) = sCanTypesShort(4) & " " & sCanTypes(4)
                sCanTypesMiddle(5) = sCanTypesShort(5) & " " & sCanTypes(5)
                sCanTypesMiddle(6) = sCanTypesShort(6) & " " & sCanTypes(6)
                sCanTypesMiddle(7) = sCanTypesShort(7) & " " & sCanTypes(7)
                sCanTypesMiddle(8) = sCanTypesShort(8) & " " & sCanTypes(8)
                sCanTypesMiddle(9) = sCanTypesShort(9) & " " & sCanTypes(9)
                sCanTypesMiddle(10) = sCanTypesShort(10) & " " & sCanTypes(10)
                sCanTypesMiddle(11) = sCanTypesShort(11) & " " & sCanTypes(11)
                sCanTypesMiddle(12) = sCanTypesShort(12) & " " & sCanTypes(12)
                sCanTypesMiddle(13) = sCanTypesShort(13) & " " & sCanTypes(13)
                sCanTypesMiddle(14) = sCanTypesShort(14) & " " & sCanTypes(14)
                sCanTypesMiddle(15) = sCanTypesShort(15) & " " & sCanTypes(15)

                sCanTypesLong(0) = sCanTypesShort2(0) & " (" & sCanTypes(0) & ")"
                sCanTypesLong(1) = sCanTypesShort2(1) & " (" & sCanTypes(1) & ")"
                sCanTypesLong(2) = sCanTypesShort2(2) & " (" & sCanTypes(2) & ")"
                sCanTypesLong(3) = sCanTypesShort2(3) & " (" & sCanTypes(3) & ")"
                sCanTypesLong(4) = sCanTypesShort2(4) & " (" & sCanTypes(4) & ")"
                sCanTypesLong(5) = sCanTypesShort2(5) & " (" & sCanTypes(5) & ")"
                sCanTypesLong(6) = sCanTypesShort2(6) & " (" & sCanTypes(6) & ")"
                sCanTypesLong(7) = sCanTypesShort2(7) & " (" & sCanTypes(7) & ")"
                sCanTypesLong(8) = sCanTypesShort2(8) & " (" & sCanTypes(8) & ")"
                sCanTypesLong(9) = sCanTypesShort2(9) & " (" & sCanTypes(9) & ")"
                sCanTypesLong(10) = sCanTypesShort2(10) & " (" & sCanTypes(10) & ")"
                sCanTypesLong(11) = sCanTypesShort2(11) & " (" & sCanTypes(11) & ")"
                sCanTypesLong(12) = sCanTypesShort2(12) & " (" & sCanTypes(12) & ")"
                sCanTypesLong(13) = sCanTypesShort2(13) & " (" & sCanTypes(13) & ")"
                sCanTypesLong(14) = sCanTypesShort2(14) & " (" & sCanTypes(14) & ")"
                sCanTypesLong(15) = sCanTypesShort2(15) & " (" & sCanTypes(15) & ")"

                ' The dashboard gets the same array reference, so later changes to sLanguage
                ' elements are visible there too.
                If Not frmDash Is Nothing Then
                    WinDashboard.Dashboard.Global.sLanguage = sLanguage
                End If
            Else
                If Not bInCommandMode Then
                    NORROLIXMsgBox("There is no language file available!" & vbCr &
                              "Please install FenneVik again.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Language")
                    End
                Else
                    ExitProcess(2006)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
            If Not bInCommandMode Then
                NORROLIXMsgBox("Error on language file!" & vbCr &
                              "Please install FenneVik again.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Language")
                End
            Else
                ExitProcess(2006)
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Rewinds to the start of the file and reads until a line begins with t. On success t is
    ''' replaced by the whole line. Lines starting with "#" are not skipped here.
    ''' </summary>
    Public Function SearchAndGetString(ByVal f As Short, ByRef t As String) As Boolean
        ' Searches a text
        ' returns false if file end is encountered
        Dim sLine As String

        Seek(f, 1)
        sLine = ""
        While Not EOF(f) And LeftString(sLine, Len(t)) <> t
            sLine = LineInput(f)
        End While
        If LeftString(sLine, Len(t)) = t Then
            t = sLine
            SearchAndGetString = True
        Else
            SearchAndGetString = False
        End If
    End Function

    ''' <summary>
    ''' Continues from the current position and skips lines starting with "#". The matching line is
    ''' consumed, so the next LineInput returns the line after it.
    ''' </summary>
    Public Function SearchForNextString(ByVal f As Short, ByVal t As String) As Boolean
        ' Searches a text beginning at actual position of file pointer
        ' returns false if file end is encountered
        '=========================================================
        Dim sLine As String

        sLine = ""
        While Not EOF(f) And (LeftString(sLine, Len(t)) <> t Or LeftString(sLine, 1) = "#")
            sLine = LineInput(f)
        End While
        If LeftString(sLine, 1) <> "#" And LeftString(sLine, Len(t)) = t Then
            SearchForNextString = True
        Else
            SearchForNextString = False
        End If
    End Function

    ''' <summary>
    ''' Array form of SearchForNextString. On success lIndex points to the line after the match. The
    ''' last element is never read, so a match there is not found.
    ''' </summary>
    Public Function SearchForNextStringField(ByRef vParFile() As String, ByRef lIndex As Integer, ByVal t As String) As Boolean
        ' Searches a text beginning at actual position of file pointer
        ' returns false if file end is encountered
        '=========================================================
        Dim sLine As String

        sLine = ""
        While lIndex < UBound(vParFile) And (LeftString(sLine, Len(t)) <> t Or LeftString(sLine, 1) = "#")
            sLine = vParFile(lIndex)
            lIndex = lIndex + 1
        End While
        If LeftString(sLine, 1) <> "#" And LeftString(sLine, Len(t)) = t Then
            SearchForNextStringField = True
        Else
            SearchForNextStringField = False
        End If
    End Function

    ''' <summary>
    ''' Joins lines from lIndex with commas until an empty line, a line starting with "#" or "[", or
    ''' the last element. Example: "a", "b", "" gives "a,b". lIndex is left on the line that ended
    ''' the run.
    ''' </summary>
    Public Function InputMultipleLines(ByRef vParFile() As String, ByRef lIndex As Integer) As String
        ' - Should be called from directly after Searching a text
        ' - Input next lines as long as they don't start with a '#'
        '=========================================================
        Dim sLine As String, sTextValue As String

        sTextValue = ""
        sLine = vParFile(lIndex)
        While lIndex < UBound(vParFile) And Len(sLine) > 0 And Left(sLine, 1) <> "#" And Left(sLine, 1) <> "["
            If sTextValue = "" Then
                sTextValue = sLine
            Else
                sTextValue = sTextValue & "," & sLine
            End If
            lIndex = lIndex + 1
            sLine = vParFile(lIndex)
        End While
        InputMultipleLines = sTextValue
    End Function

    ''' <summary>
    ''' The result ends with a backslash except on the fallback path. With no \ or / in sFile,
    ''' FileInfo gets an empty string and throws, so the application directory is returned without a
    ''' trailing backslash. FileInfo resolves relative input against the current directory.
    ''' </summary>
    Public Function GetPath(sFile As String) As String
        ' Extract path from full paths+filenames (e.g.: c:\data\docs\ABC.TXT -> c:\data\docs\)
        Try
            Dim informationForFilename = New FileInfo(sFile.Remove(sFile.LastIndexOfAny("\/".ToCharArray) + 1))
            ' DirectoryName has no value for a drive root, so "c:\" stays "c:\" instead of gaining
            ' a second backslash.
            Return CStr(IIf(informationForFilename.DirectoryName = vbNullString, informationForFilename.FullName, informationForFilename.DirectoryName & "\"))
        Catch ex As Exception
            Return My.Application.Info.DirectoryPath
        End Try
    End Function

    ''' <summary>
    ''' Returns the name part of the path. Null or whitespace input, wildcards, invalid characters
    ''' or any exception give an empty string.
    ''' </summary>
    Public Function GetFilename(sFile As String) As String
        ' Extract filename from full paths+filenames (e.g.: c:\data\docs\ABC.TXT -> ABC.TXT)
        Try
            ' Wildcards * and ? are invalid file name characters, so a pattern such as "*.txt"
            ' gives an empty string. In LoadIniFile this sends every stored wildcard entry to the
            ' second default table.
            If Path.GetInvalidFileNameChars.Intersect(Path.GetFileName(sFile).ToArray).Count > 0 Then
                Return String.Empty
            End If
            Return If(String.IsNullOrWhiteSpace(sFile), String.Empty, CStr(New FileInfo(sFile).Name))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Gets the file extension from a file path.
    ''' </summary>
    ''' <returns>Example return values: 
    ''' ".rec", 
    ''' ".csv", 
    ''' ".txt", 
    ''' etc.</returns>
    Public Function GetFileExtension(sFile As String) As String
        ' Lowercase with the dot. Gives "" when there is no extension and Nothing for null or
        ' empty input.
        If Not String.IsNullOrEmpty(sFile) Then
            Return Path.GetExtension(sFile).ToLower()
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads a numeric INI entry through GetPrivateProfileString. "Not Used" is passed as the API
    ''' default so a missing entry can be recognised; sDefault is then parsed instead. An
    ''' entry that exists but is empty returns length 0 and also falls back to the default. Values
    ''' longer than the 255-char buffer are cut.
    ''' </summary>
    Public Function GetIniValueFile(ByRef section As String, ByRef entry As String, ByRef sDefault As String, ByRef sFileName As String) As Double
        Dim res As Short
        Dim sValue As String

        sValue = ""
        sValue = New String(Char.MinValue, 255)
        res = GetPrivateProfileString(section, entry, "Not Used", sValue, Len(sValue), sFileName)
        If res And LeftString(sValue, 8) <> "Not Used" Then
            ' res is the number of characters copied; the rest of the buffer is null characters.
            GetIniValueFile = TextToDouble(LeftString(sValue, res))
        Else
            GetIniValueFile = TextToDouble(sDefault)
        End If
    End Function

    Public Sub SaveIniStringFile(ByVal section As String, ByVal entry As String, ByVal sValue As String, ByRef sFileName As String)
        WritePrivateProfileString(section, entry, sValue, sFileName)
    End Sub


    ' Summary:
    '     Load Window Size and Position
    '
    ' Parameters:
    '  sForm:
    '     Form where Size and Position should be set
    '
    '  section:
    '     Name of registry key for Size and Position of the Form. All Forms have a unique
    '     key
    '
    ' Returns:
    '     True   windows position loaded from Registry
    '     False  window position not found in Registry
    Public Function IniLoadPos(ByRef sForm As Form, section As String) As Boolean
        ' Does nothing in command mode and then returns False. A saved Width and Height that are
        ' both 0 count as no saved position.
        Dim winState As Integer
        Dim lLeft As Integer
        Dim lTop As Integer
        Dim lWidth As Integer
        Dim lHeight As Integer
        Dim bRestoreSavedPosition As Boolean
        Dim bMainFormMaximized As Boolean

        If Not bInCommandMode Then
            If sForm.Name = "frmMain" Then
                winState = GetRegistry("PositionNET\" & section, "WindowState", 2)
            Else
                winState = GetRegistry("PositionNET\" & section, "WindowState", 0)
            End If
            ValueRangeChecking(winState, 0, 2)

            ' True only while this method sets the bounds.
            bLoadWindowPos = True

            ' Restore position and size from Registry
            lLeft = GetRegistry("PositionNET\" & section, "Left", 0)
            lTop = GetRegistry("PositionNET\" & section, "Top", 0)
            lWidth = GetRegistry("PositionNET\" & section, "Width", 0)
            lHeight = GetRegistry("PositionNET\" & section, "Height", 0)

            ' default position if registry key return Zero entry
            If (lWidth = 0 And lHeight = 0) Then
                ' Window Position in Registry isn't existent, set default values
                ' save that a new window position isn't loaded
                bRestoreSavedPosition = False

                If sForm.Name <> "frmMain" Then
                    ' Example with a main window of 1000 x 800: a sizable form gets left 100, top
                    ' 80, width 800, height 560. A fixed 400 x 200 form is centred horizontally
                    ' and placed one third down: left 300, top 200.
                    If sForm.FormBorderStyle = FormBorderStyle.Sizable Then
                        ' use 80% of application screen
                        lLeft = CInt(gfrmMain.Width * 0.1)
                        lTop = CInt(gfrmMain.Height * 0.1)
                        lWidth = CInt(gfrmMain.Width * 0.8)
                        lHeight = CInt(gfrmMain.Height * 0.7)
                    Else
                        ' positions in the middle of application screen
                        lLeft = CInt((gfrmMain.Width - sForm.Width) / 2)
                        lTop = CInt((gfrmMain.Height - sForm.Height) * 1 / 3)
                        lWidth = sForm.Width
                        lHeight = sForm.Height
                    End If
                Else
                    ' set maximized always false, because form position in registry 
                    ' could be normal result in window height and width set.
                    ' application window size and postion isn't maximize supported
                    ' if maximized is saved in the past, the window size are set zero and
                    ' the window isn't visible.
                    ' This window isn't maximized
                    bMainFormMaximized = False
                    ' use Default Window
                    lLeft = sForm.Left   ' assign Default Left Value from Form Layout
                    lTop = sForm.Top     ' assign Default Top Value from Form Layout
                    lWidth = sForm.Width ' assign Default Width Value from Form Layout
                    lHeight = sForm.Height   ' assign Default Height Value from Form Layout
                End If
            Else
                ' Correct position on screen
                If sForm.Name <> "frmMain" And sForm.Name <> "frmParametrizing" And sForm.Name <> "frmLvwList" Then
                    If Not sForm.MdiParent Is Nothing Then
                        ' Only MDI children whose saved corner lies beyond the main window are
                        ' moved back. Left goes 10% in when the child is wider than 90% of the
                        ' main window, otherwise the child is centred. Top follows the same rule,
                        ' one third down.
                        If lLeft > gfrmMain.Width Or lTop > gfrmMain.Height Then
                            If gfrmMain.Width < lWidth + gfrmMain.Width * 0.1 Then
                                lLeft = CInt(gfrmMain.Width * 0.1)
                            Else
                                lLeft = CInt((gfrmMain.Width - lWidth) / 2)
                            End If
                            If gfrmMain.Height < lHeight + gfrmMain.Height * 0.1 Then
                                lTop = CInt(gfrmMain.Height * 0.1)
                            Else
                                lTop = CInt((gfrmMain.Height - lHeight) * 1 / 3)
                            End If
                        End If
                    End If
                End If
                bRestoreSavedPosition = True
            End If

            ' The main form and sections containing "Unlock" take the saved bounds and window
            ' state as they are.
            If sForm.Name = "frmMain" Or section.Contains("Unlock") Then

                If bRestoreSavedPosition Then
                    sForm.SetBounds(lLeft, lTop, lWidth, lHeight)
                Else
                    sForm.SetBounds(lLeft, lTop, lWidth, lHeight)
                End If

                If winState = 2 Then
                    sForm.WindowState = FormWindowState.Maximized
                Else
                    sForm.WindowState = FormWindowState.Normal
                End If
                FormInMonitor(sForm)

            Else

                ' Top-level forms other than the dashboard and frmPrint ignore the saved Left and
                ' Top. They are always placed centred over the main window, one third down.
                If sForm.MdiParent Is Nothing And TypeName(sForm) <> "DashboardForm" And sForm.Name <> "frmPrint" Then
                    lLeft = CInt(gfrmMain.Left + (gfrmMain.Width - lWidth) / 2)
                    lTop = CInt(gfrmMain.Top + (gfrmMain.Height - lHeight) / 3)
                End If
                If sForm.WindowState <> FormWindowState.Normal And Not sForm.MaximizeBox Then
                    sForm.WindowState = FormWindowState.Normal

                    Dim fm As Form
                    For Each fm In Application.OpenForms
                        fm.Refresh()
                    Next
                End If

                ' Change dimension of non sizable windows
                If sForm.FormBorderStyle = FormBorderStyle.Sizable Then
                    sForm.SetBounds(lLeft, lTop, lWidth, lHeight)
                Else
                    ' Non-sizable forms keep their designed size; only X and Y are applied.
                    sForm.SetBounds(lLeft, lTop, 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
                End If

                ' FormInMonitor is applied only to top-level forms here.
                If sForm.MdiParent Is Nothing Then FormInMonitor(sForm)

            End If

            bLoadWindowPos = False
        End If

        ' True only when a saved position was found and used.
        Return bRestoreSavedPosition
    End Function

    ' Summary:
    '     Save Window Size and Position
    '
    ' Parameters:
    '  sForm:
    '     Form where Size and Position should be set
    '
    '  section:
    '     Name of registry key for Size and Position of the Form. All Forms have a unique
    '     key
    Public Sub IniSavePos(ByRef sForm As Form, section As String)
        ' Stores WindowState, Left, Top, Width and Height under PositionNET\section for
        ' IniLoadPos. Skipped in command mode, and for a form already disposed (Mono disposes a
        ' closing MDI child before its FormClosed handler runs).
        If sForm.IsDisposed Then Exit Sub
        Dim posX As Integer,
            posY As Integer,
            lWidth As Integer,
            lHeight As Integer
        Dim wp As WINDOWPLACEMENT
        Dim aRectNET As RECT

        If Not bInCommandMode Then
            ' Modify Window State (Normal/Max/Min) in Registry
            SetRegistry("PositionNET\" & section, "WindowState", CInt(sForm.WindowState))

            ' Check if form is MDI Form
            If sForm.IsMdiContainer And sForm.WindowState = FormWindowState.Normal Then
                ' Form is MdiParent
                ' Retrieve position and size from window
                'get window rect in screen coordinates.
                GetWindowRect(CInt(sForm.Handle), aRectNET)

                ' A normal-state MDI container stores its outer rectangle in screen coordinates.
                posX = aRectNET.Left
                posY = aRectNET.Top
                lWidth = aRectNET.Right - aRectNET.Left
                lHeight = aRectNET.Bottom - aRectNET.Top

            Else
                'Parent or MDI child
                wp.Length = System.Runtime.InteropServices.Marshal.SizeOf(wp)
                ' rcNormalPosition holds the restored bounds, so a maximized or minimized window
                ' saves those together with its state.
                GetWindowPlacement(sForm.Handle.ToInt32, wp)

                posX = wp.rcNormalPosition.Left
                posY = wp.rcNormalPosition.Top
                lWidth = wp.rcNormalPosition.Right - wp.rcNormalPosition.Left
                lHeight = wp.rcNormalPosition.Bottom - wp.rcNormalPosition.Top

            End If

            ' Modify position and size in Registry
            SetRegistry("PositionNET\" & section, "Top", posY)
            SetRegistry("PositionNET\" & section, "Left", posX)
            SetRegistry("PositionNET\" & section, "Width", lWidth)
            SetRegistry("PositionNET\" & section, "Height", lHeight)
        End If
    End Sub


    ''' <summary>
    ''' Reads the user settings from the registry into globals. Most values fall back to a default
    ''' when missing, and many are range-checked afterwards. The parameter font charset comes from
    ''' wLanguageIndex, so the language must be set before this runs.
    ''' </summary>
    Public Sub LoadIniFile()
        Dim sFallbackFont As String
        Dim sValue As String
        Dim sSection As String

        sSection = "Options"

        ' read serial bus baud rate from registry
        wSerialBaudRate = CShort(GetRegistry(sSection, "SerialBaud", 7))
        ValueRangeChecking(wSerialBaudRate, 0, 9, 2)

        bControlUnitBaudRate = CBool(GetRegistry(sSection, "ControlUnitSerialBaud", True))
        wPortNumber = GetRegistry(sSection, "ComPort", 0)
        ValueRangeChecking(wPortNumber, 1, 255)

        ' 0 is the default read when no port was saved. The first detected port is then used, or
        ' port 1 when sCommPort has only element 0.
        If (wPortNumber = 0) Then

            Cursor.Current = Cursors.WaitCursor
            CheckForPorts()
            If sCommPort.GetUpperBound(0) = 0 Then
                wPortNumber = 1
            Else
                wPortNumber = sCommPort(1).wPortNumber
            End If
            Cursor.Current = Cursors.Default

        End If

        ' Capped at 200 with no lower bound. The graph delay below follows the same rule.
        wDelayTime = GetRegistry(sSection, "DelayTime", 4)
        If wDelayTime > 200 Then wDelayTime = 200

        ' Grafic: read delay time for interval between sending delayed request to control unit
        wGraphDelayTime = GetRegistry(sSection, "GraphDelayTime", 4)
        If wGraphDelayTime > 200 Then wGraphDelayTime = 200

        ' Kommunikationsverfahren definieren: 0 = FenneVik-net, 1 = CCAT
        wLegacySupport = GetRegistry(sSection, "CommType", 0)
        If wLegacySupport <> 1 Then wLegacySupport = 0

        ' Access Mode to protected parameters (wDongleAccessMode defined in CreatLock().
        wAktLevel = GetRegistry(sSection, "Level", GetMaxLevel(wDongleAccessMode))
        ' The default read just above is the highest level for wDongleAccessMode, so that mode
        ' must be known before this runs.
        ValueRangeChecking(wAktLevel, 1, GetMaxLevel(wDongleAccessMode))

        sGraphOptionsT.lRecScanRate = GetRegistry(sSection, "RecScanRate T", 0)
        ValueRangeChecking(sGraphOptionsT.lRecScanRate, 1, 100)

        sGraphOptionsT.lMaxSavePoints = GetRegistry(sSection, "SavePoints T", 200000)
        ValueRangeChecking(sGraphOptionsT.lMaxSavePoints, 3000, 1000000)

        sGraphOptionsT.lRecTimeBuffer = GetRegistry(sSection, "RecTimeBuffer T", 5)
        If sGraphOptionsT.lRecTimeBuffer < 5 Then sGraphOptionsT.lRecTimeBuffer = 5

        sGraphOptionsT.bBinRecActiv = CBool(GetRegistry(sSection, "Compression T", False))
        sGraphOptionsT.bRingRec = CBool(GetRegistry(sSection, "Ringaufzeichnung T", False))
        sGraphOptionsT.bAutoFileName = CBool(GetRegistry(sSection, "AutoFileName T", True))

        sGraphOptionsX.lRecScanRate = GetRegistry(sSection, "RecScanRate X", 0)
        If sGraphOptionsX.lRecScanRate < 1 Then
            sGraphOptionsX.lRecScanRate = 1
        End If
        ' Above 1000 the rate falls back to 100, not to 1000.
        If sGraphOptionsX.lRecScanRate > 1000 Then
            sGraphOptionsX.lRecScanRate = 100
        End If
        sGraphOptionsX.lMaxSavePoints = GetRegistry(sSection, "SavePoints X", 200000)
        ValueRangeChecking(sGraphOptionsX.lMaxSavePoints, 3000, 1000000)

        sGraphOptionsX.lRecTimeBuffer = GetRegistry(sSection, "RecTimeBuffer X", 5)
        If sGraphOptionsX.lRecTimeBuffer < 5 Then sGraphOptionsX.lRecTimeBuffer = 5

        sGraphOptionsX.bBinRecActiv = CBool(GetRegistry(sSection, "Compression X", False))
        sGraphOptionsX.bRingRec = CBool(GetRegistry(sSection, "Ringaufzeichnung X", False))
        sGraphOptionsX.bAutoFileName = CBool(GetRegistry(sSection, "AutoFileName X", True))

        'A79WN-20130205: Bei Zeigen des aktuellen Kurvenwertes mit Fadenkreuz wird an dessen 
        'Position anstatt am jeweiligen Mauseiger der aktuelle Wert in der Kurvendarstellung angezeigt.
        bGraphCrosshairCurrentValue = CBool(GetRegistry(sSection, "ShowCurrentValueByCrosshair", False))

        bParametrizing = CBool(GetRegistry(sSection, "Parameterizing", True))
        bUpdateMeasurements = CBool(GetRegistry(sSection, "UpdateMeasurements", True))

        Dim sLastVersion As String = CStr(GetRegistry(sSection, "InstallVersion", "0.0.0.0"))
        bShowNews = IsOlderVersion(sLastVersion.Substring(0, InStrRev(sLastVersion, ".") - 1), My.Application.Info.Version.ToString.Substring(0, InStrRev(My.Application.Info.Version.ToString, ".") - 1))
        SetRegistry(sSection, "InstallVersion", My.Application.Info.Version.ToString)

        ' load option to show column headers on list form
        bListColumnHeaders = CBool(GetRegistry(sSection, "ListColumnHeaders", True))

        ' A79WN-20120912: Return old state of Connection flag 
        bAutoConnect = CBool(GetRegistry(sSection, "AutoConnect", False))

        ' load option to display all values in angloamerican units
        bParamUnitAngloAmerican = CBool(GetRegistry(sSection, "AngloAmericanUnits", False))

        ' A79WN-20130610: load option to slow down graph in background
        bSlowGraphInBackground = CBool(GetRegistry(sSection, "BackgroundGraphMode", False))

        bSaveCPUPower = CBool(GetRegistry(sSection, "SaveCPUPowerMode", False))

        bBitParamsInClearText = CBool(GetRegistry(sSection, "BitParamsInClearText", True))

        'STS-D-00003 
        'Filter line in list should be visible by default.
        bListFilterRow = CBool(GetRegistry(sSection, "FilterInGrid", True))

        'STS-D-00013
        ' User can set entire list filter
        bCommonListFilter = CBool(GetRegistry(sSection, "CommonFilterActive", True))
        ' The common filter cannot stay on while the filter row is hidden.
        If bListFilterRow = False Then bCommonListFilter = False

        'Option Menubar Icon size 16x16 or 24x24
        bMenuBar24Or16 = CBool(GetRegistry(sSection, "MenuBar24x24", False))
        ' Translation of parameters names
        bTranslationRequested = CBool(GetRegistry(sSection, "ParNamesTranslation", True))
        ' Translation or exchange of parameter names
        bEditParNamesRequested = CBool(GetRegistry(sSection, "TranslationMode", False))

        bEnableSnapToDefaultButton = CBool(GetRegistry(sSection, "EnableSnapToDefaultButton", False))

        sLastVersionPath = GetRegistry(sSection, "LastVersion", "")
        Dim lRecentVersionIndex As Integer
        Dim sRecentVersion As String
        For lRecentVersionIndex = 0 To 9
            sRecentVersion = GetRegistry("Options\RecentVersions", "Version" & lRecentVersionIndex.ToString, "")
            If sRecentVersion <> "" Then AddRecentVersion(sRecentVersion)
        Next

        'STS-B-00019
        'Load default value for lost data protocols
        bActionNoDataHandling = False

        ' Check is there a Default printer available in registry.
        If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then

            ' The saved printer is set on pd only if an installed printer has the same name,
            ' ignoring case. Otherwise pd keeps its own printer.
            sPrinter.sDeviceName = GetRegistry(sSection, "PrinterName", sPrinter.sDeviceName)

            Dim strInstalledPrinter As String = ""

            For Each strInstalledPrinter In Printing.PrinterSettings.InstalledPrinters
                If UCase(strInstalledPrinter) = UCase(sPrinter.sDeviceName) Then
                    pd.PrinterSettings.PrinterName = strInstalledPrinter
                End If
            Next
        Else
            ' No printer is installed.
            sPrinter.sDeviceName = ""
        End If

        ' Read number of grid lines of listview
        wGridLines = CShort(GetRegistry(sSection, "ListGrid", 1))
        ValueRangeChecking(wGridLines, 0, 3)

        ' Read border style of listview
        bBorderStyle = CShort(GetRegistry(sSection, "ListBorderStyl", 1))
        ValueRangeChecking(bBorderStyle, 0, 7)
        bBackColorZebra = CBool(GetRegistry(sSection, "ListZebraOn", True))
        lBackColorZebra = GetRegistry(sSection, "ZebraBackColor", 14737632)

        '----- Bus settings ----- 
        If wDefComm = BUS_TYPE_CAN_J1939 Then
            ' Load Can Bus defalut settings
            sSection = "CAN-Bus"
            wCanBaudRateIndex = CShort(GetRegistry(sSection, "CanBaud", 0))
            ValueRangeChecking(wCanBaudRateIndex, 0, 15, 0)
            wDeviceType = CShort(GetRegistry(sSection, "DeviceType", 0))
            ValueRangeChecking(wDeviceType, 0, 15)
            wDeviceNumber = CShort(GetRegistry(sSection, "DeviceNumber", 1))
            ValueRangeChecking(wDeviceNumber, 1, 31)
            wMyNodeNumber = CShort(GetRegistry(sSection, "MyNodeNumber", 1))
            ValueRangeChecking(wMyNodeNumber, 1, 31)
        End If

        If wDefComm = BUS_TYPE_CAN_WRAP_CONV Then
            ' Load Can Bus defalut settings
            sSection = "CAN-Bus"
            wCanBaudRateIndex = CShort(GetRegistry(sSection, "CanBaud", 0))
            ValueRangeChecking(wCanBaudRateIndex, 0, 15, 0)

            cWrapMsgType = CByte(GetRegistry(sSection, "MsgType", 0))
            If cWrapMsgType <> 0 And cWrapMsgType <> 2 Then cWrapMsgType = 0
            lWrapRxIdentifier = GetRegistry(sSection, "Rx-Identifier", 32)
            ' 2047 is the largest 11-bit and 536870911 the largest 29-bit CAN identifier. Message
            ' type 0 is checked against the first limit and 2 against the second. Out-of-range
            ' values go back to the defaults 32 and 48.
            If (cWrapMsgType = 0 And lWrapRxIdentifier > 2047) Or (cWrapMsgType = 2 And lWrapRxIdentifier > 536870911) Then lWrapRxIdentifier = 32
            lWrapTxIdentifier = GetRegistry(sSection, "Tx-Identifier", 48)
            If (cWrapMsgType = 0 And lWrapTxIdentifier > 2047) Or (cWrapMsgType = 2 And lWrapTxIdentifier > 536870911) Then lWrapTxIdentifier = 48
            ' Receive and transmit identifiers must differ; equal values reset both to 32 and 48.
            If lWrapTxIdentifier = lWrapRxIdentifier Then
                lWrapRxIdentifier = 32
                lWrapTxIdentifier = 48
            End If
        End If

        If wDefComm = BUS_TYPE_UDP Then
            sSection = "UDPConnection"
            sUDPLocalIP = CStr(GetRegistry(sSection, "UDPLocalIP", "0.0.0.0"))
            sUDPRemoteIP = CStr(GetRegistry(sSection, "UDPRemoteIP", ""))
            lUDPRemotePort = GetRegistry(sSection, "UDPRemotePort", "2828")
            lUDPBroadcastPort = GetRegistry(sSection, "UDPRemoteBroadcastPort", "2829")
        End If

        'Wenn in der Regestry andere Schriftarten gespeichet sind, 
        'prüfen ob diese im System überhaupt vorhanden sind.
        sFallbackFont = "System"
        ' The fallback for every font below: "System", or the default UI font when "System" is
        ' missing.
        If Not IsFontAvailable(sFallbackFont) Then sFallbackFont = System.Drawing.SystemFonts.DefaultFont.Name

        sFontArial = "Arial"
        If Not IsFontAvailable(sFontArial) Then sFontArial = sFallbackFont

        sFontCourier = "Courier New"
        If Not IsFontAvailable(sFontCourier) Then sFontCourier = sFallbackFont

        sFontTimesNR = "Times New Roman"
        If Not IsFontAvailable(sFontTimesNR) Then sFontTimesNR = sFallbackFont

        sFontMSSansSerif = "Microsoft Sans Serif"
        ' Microsoft Sans Serif falls back to Verdana first, then to the general fallback.
        If Not IsFontAvailable(sFontMSSansSerif) Then
            sFontMSSansSerif = "Verdana"
            If Not IsFontAvailable(sFontMSSansSerif) Then sFontMSSansSerif = sFallbackFont
        End If

        sSection = "Font\Parameters"
        sFont.sName = GetRegistry(sSection, "Name", sFontCourier)
        If Not IsFontAvailable(sFont.sName) Then sFont.sName = sFontCourier
        sFont.wSize = GetRegistry(sSection, "Size", 9)
        sFont.bBold = GetRegistry(sSection, "Bold", False)
        sFont.bItalic = GetRegistry(sSection, "Italic", False)
        ' Derived from the language rather than read from the registry, unlike the desktop font
        ' charset below.
        sFont.cCharset = CByte(GetFontScript(wLanguageIndex))

        sSection = "Font\Desktop"
        sDesktopFont.sName = GetRegistry(sSection, "Name", sFontMSSansSerif)
        If Not IsFontAvailable(sDesktopFont.sName) Then sDesktopFont.sName = sFontMSSansSerif
        sDesktopFont.wSize = GetRegistry(sSection, "Size", 8)
        sDesktopFont.bBold = GetRegistry(sSection, "Bold", False)
        sDesktopFont.bItalic = GetRegistry(sSection, "Italic", False)
        sDesktopFont.cCharset = GetRegistry(sSection, "Charset", CInt(0))

        sSection = "File"
        ' Each sFileDlg entry holds a path ending in a backslash plus a name or pattern, stored
        ' together as one registry value "FileN". The first table applies when nothing was ever
        ' saved. The second applies when a saved value gives no name through GetFilename, which is
        ' the case for every saved wildcard pattern.
        For wFile As Short = 0 To sFileDlg.Length - 1
            sValue = GetRegistry(sSection, "File" & Trim(Str(wFile)), "empty")
            With sFileDlg(wFile)
                If sValue = "empty" Then
                    .sPath = sApplicationDataPath & "\"
                    Select Case wFile
                        Case 0
                            ' save data
                            bCreateBackupFiles = False
                            .sFileName = "*.norrolix"
                            .sPath = sApplicationDataPath & "\Data Sets\"
                        Case 1
                            ' Fileselection of dialog box LoadConf
                            .sFileName = "*.cfg"
                        Case 2
                            ' Fileselection of dialog box LoadSoftW
                            .sFileName = "*.dwn"
                        Case 3
                            ' Fileselection of dialog box Recorder, RecInfo
                            .sFileName = "recorder_T.rec"
                            .sPath = sApplicationDataPath & "\Record Sets\"
                        Case 13
                            ' Fileselection of dialog box Recorder_X
                            .sFileName = "recorder_X.rec"
                            .sPath = sApplicationDataPath & "\Record Sets\"
                        Case 4
                            ' Fileselection of dialog box LoadData
                            .sFileName = "*.dat"
                        Case 5
                            ' Fileselection of dialog box LoadCurve
                            .sFileName = "*.crv"
                        Case 6
                            ' Fileselection of dialog box LoadGraphParams
                            .sFileName = "*.vcp"
                        Case 7
                            ' Fileselection of dialog box LoadMapData and SaveMap
                            .sFileName = "*.txt"
                        Case 8
                            ' Fileselection of dialog box SaveInjectionProgram
                            .sFileName = "*.inj"
                        Case 9
                            ' Fileselection of dialog box SaveScreenshot
                            .sFileName = "*.bmp"
                        Case 10
                            ' Fileselection of dialog box SaveData
                            .sFileName = "*.txt"
                        Case 11
                            ' Fileselection of dialog box SaveText
                            .sFileName = "*.txt"
                        Case 12
                            'Fileselection of dialog box OpenLogFile
                            .sFileName = "logger.log"
                            .sPath = sApplicationDataPath & "\"
                        Case 14
                            'Fileselection of dialog box Import and Export of EDS files
                            .sFileName = "*.eds"
                            .sPath = sApplicationDataPath & "\EDS\"
                        Case 15
                            'Fileselection of dialog box Import and Export of CSV files
                            .sFileName = "*.csv"
                            .sPath = sApplicationDataPath & "\EDS\"
                        Case 16
                            'Fileselection of dialog box Save as Dashboard
                            .sFileName = "*.dsh"
                            .sPath = sApplicationDataPath & "\Dashboard\"
                        Case 17
                            ' STS-A-00376: Fileselection of dialog box for compile
                            .sFileName = "test.c"
                            .sPath = sApplicationDataPath & "\"
                        Case 18
                            ' STS-A-00376: Fileselection of dialog box for compile
                            .sFileName = "*.txt"
                            .sPath = sApplicationDataPath & "\"
                        Case 19
                            ' STS-A-00376: Fileselection of dialog box for compile
                            .sFileName = "*.img"
                            .sPath = sApplicationDataPath & "\"
                        Case 20
                            ' STS-A-00376: Fileselection of dialog box for compile
                            .sFileName = "DataLogger.cfgc"
                            .sPath = sApplicationDataPath & "\"
                        Case 21
                            ' STS-A-00376: Fileselection of dialog box for compile
                            .sFileName = "DataLogger.rec"
                            .sPath = sApplicationDataPath & "\"
                        Case 22
                            ' STS-A-00376: Fileselection of dialog box for compile
                            .sFileName = "*.txt"
                            .sPath = sApplicationDataPath & "\"
                        Case 23
                            ' STS-A-00376: Fileselection of dialog box for compile
                            .sFileName = "Report.pdf"
                            .sPath = sApplicationDataPath & "\"
                        Case 24
                            ' STS-A-00376: Fileselection of dialog box for compile
                            .sFileName = "Datalogger.dcfg"
                            .sPath = sApplicationDataPath & "\"
                        Case 25
                            ' STS-A-00376: Fileselection of dialog box for PLC Editor. Save and New file
                            .sFileName = "*.plc"
                            .sPath = sApplicationDataPath & "\PLCEditor\"
                        Case 26
                            ' STS-A-00376: Fileselection of dialog box for compile
                            .sFileName = "fennevik2000-b.lng"
                            .sPath = sApplicationPath & ""
                        Case 27
                            'CSS Datalogger Converter
                            .sFileName = "*.txt"
                            .sPath = sApplicationDataPath & "\Record Sets\"
                        Case 28
                            'CSS Datalogger Converter
                            .sFileName = "*.rec"
                            .sPath = sApplicationDataPath & "\Record Sets\"
                        Case 29 'Maximale Anzahl exportierbarer Datenwerte laut IniFile
                            .sFileName = "Datalogger.xml"
                            .sPath = sApplicationDataPath & "\"
                        Case 30
                            'OMD Record Converter
                            .sFileName = "*.rec"
                            .sPath = sApplicationDataPath & "\Record Sets\"
                        Case 31
                            'Rec To DB Converter
                            .sFileName = "*.recdb"
                            .sPath = sApplicationDataPath & "\Record Sets\"
                        Case 32
                            'OMD Record Converter
                            .sFileName = "*.pdf"
                            .sPath = sApplicationDataPath & "\"
                        Case 33
                            'CSS Datalogger Converter
                            .sFileName = "*.csv"
                            .sPath = sApplicationDataPath & "\"
                        Case 34
                            'CSV to DB Converter
                            .sFileName = "*.csv"
                            .sPath = sApplicationDataPath & "\"
                        Case 35
                            'Define symbol file name for offline compile
                            .sFileName = "*.sym"
                            .sPath = sApplicationDataPath & "\"
                        Case 36
                            'IEC61131 Precompilation file (Preprocessor compilation)
                            .sFileName = "*._pp"
                            .sPath = sApplicationDataPath & "\"
                        Case 37
                            'IEC61131 Precompilation file (PLC post processing) Output Error File
                            .sFileName = "*.txt"
                            .sPath = sApplicationDataPath & "\"
                        Case 38
                            'Rec to DB conversion
                            .sFileName = "*.recdb"
                            .sPath = sApplicationDataPath & "\Record Sets\"
                        Case 39 To 41
                            'CSV Import
                            .sFileName = "*.csv"
                            .sPath = sApplicationDataPath & "\"
                        Case Else
                            .sFileName = "*.*"
                    End Select
                Else
                    'Fileselection of dialog boxes SaveData, SaveText, SaveCurve, SaveGraphParams, SaveMap, ExportToGE-Process
                    .sFileName = GetFilename(sValue)
                    ' The saved path is kept as it is; its existence is not checked.
                    .sPath = GetPath(sValue)
                    If .sFileName = "" Then
                        ' This table sets names only and does not match the first one everywhere:
                        ' index 3 gives "recorder.rec", 19 gives "*.jpg", and 39 to 41 fall to
                        ' "*.*".
                        Select Case wFile
                            Case 0
                                ' save data
                                bCreateBackupFiles = False
                                .sFileName = "*.norrolix"
                            Case 1
                                ' Fileselection of dialog box LoadConf
                                .sFileName = "*.cfg"
                            Case 2
                                ' Fileselection of dialog box LoadSoftW
                                .sFileName = "*.dwn"
                            Case 3
                                ' Fileselection of dialog box Recorder, RecInfo
                                .sFileName = "recorder.rec"
                            Case 13
                                ' Fileselection of dialog box Recorder_X
                                .sFileName = "recorder_X.rec"
                            Case 4
                                ' Fileselection of dialog box LoadData
                                .sFileName = "*.dat"
                            Case 5
                                ' Fileselection of dialog box LoadCurve
                                .sFileName = "*.crv"
                            Case 6
                                ' Fileselection of dialog box LoadGraphParams
                                .sFileName = "*.vcp"
                            Case 7
                                ' Fileselection of dialog box LoadMapData and SaveMap
                                .sFileName = "*.txt"
                            Case 8
                                ' Fileselection of dialog box SaveInjectionProgram
                                .sFileName = "*.inj"
                            Case 9
                                ' Fileselection of dialog box SaveScreenshot
                                .sFileName = "*.bmp"
                            Case 10
                                ' Fileselection of dialog box SaveData
                                .sFileName = "*.txt"
                            Case 11
                                ' Fileselection of dialog box SaveText
                                .sFileName = "*.txt"
                            Case 12
                                ' Fileselection of dialog box OpenLogFile
                                .sFileName = "logger.log"
                            Case 14
                                ' Fileselection of dialog box Import and Export of EDS files
                                .sFileName = "*.eds"
                            Case 15
                                ' Fileselection of dialog box Import and Export of CSV files
                                .sFileName = "*.csv"
                            Case 16
                                ' Fileselection of dialog box Load Dashboard
                                .sFileName = "*.dsh"
                            Case 17 ' STS-A-00376: Fileselection of dialog box for compile
                                .sFileName = "test.c"
                            Case 18
                                .sFileName = "test.txt"
                            Case 19
                                .sFileName = "*.jpg"
                            Case 20
                                .sFileName = "DataLogger.cfgc"
                            Case 21
                                .sFileName = "DataLogger.rec"
                            Case 22
                                .sFileName = "*.txt"
                            Case 23
                                .sFileName = "Report.pdf"
                            Case 24
                                .sFileName = "Datalogger.dcfg"
                            Case 25
                                .sFileName = "*.plc"
                            Case 26
                                .sFileName = "fennevik2000-b.lng"
                            Case 27
                                'CSS Datalogger Converter
                                .sFileName = "*.txt"
                            Case 28
                                'CSS Datalogger Converter
                                .sFileName = "*.rec"
                            Case 29
                                .sFileName = "Datalogger.xml"
                            Case 30
                                'OMD Record Converter
                                .sFileName = "*.rec"
                            Case 31
                                'Rec to DB Converter
                                .sFileName = "*.recdb"
                            Case 32
                                'OMD Record
                                .sFileName = "*.pdf"
                            Case 33, 34
                                'CSS Datalogger Converter
                                .sFileName = "*.csv"
                            Case 35
                                .sFileName = "*.sym"
                            Case 36
                                'IEC61131 Precompilation file (Preprocessor compilation)
                                .sFileName = "*._pp"
                            Case 37
                                'IEC61131 Precompilation file (PLC post processing) Output Error File
                                .sFileName = "*.txt"
                            Case 38
                                'Rec to DB conversion
                                .sFileName = "*.recdb"
                            Case Else
                                .sFileName = "*.*"
                        End Select
                    End If
                End If
            End With
        Next wFile

        Dim lRecentFilesIndex As Integer
        ' Slots are read from 0 to 9. AddToRecentNorrolixFileList appends, so the order matches
        ' the one SaveIniFile writes. Empty slots are skipped.
        For lRecentFilesIndex = 0 To 9
            Dim sRecentFile As String = GetRegistry(sSection & "\RecentFiles", "File" & lRecentFilesIndex.ToString, "")
            If sRecentFile <> "" Then
                AddToRecentNorrolixFileList(sRecentFile)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Writes the user settings back to the registry and clears this instance's bit in InstanceNum.
    ''' Bus settings are written only for the bus type in wDefComm, so the other bus sections keep
    ''' their last values.
    ''' </summary>
    Public Sub SaveIniFile()
        Dim sSection As String = ""
        Dim i As Integer
        sSection = "Options"

        SetRegistry(sSection, "Parameterizing", bParametrizingWindow)
        SetRegistry(sSection, "UpdateMeasurements", bUpdateMeasurements)

        ' Write last version path
        SetRegistry(sSection, "LastVersion", sLastVersionPath)

        ' write serial bus baud rate to registry
        SetRegistry(sSection, "SerialBaud", wSerialBaudRate)
        SetRegistry(sSection, "ControlUnitSerialBaud", bControlUnitBaudRate)

        'Write the default printer name to registry.
        SetRegistry(sSection, "PrinterName", sPrinter.sDeviceName)

        ' Write record speed to registry
        SetRegistry(sSection, "RecScanRate T", sGraphOptionsT.lRecScanRate)
        SetRegistry(sSection, "RecScanRate X", sGraphOptionsX.lRecScanRate)

        SetRegistry(sSection, "SavePoints T", sGraphOptionsT.lMaxSavePoints)
        SetRegistry(sSection, "SavePoints X", sGraphOptionsX.lMaxSavePoints)

        SetRegistry(sSection, "RecTimeBuffer T", sGraphOptionsT.lRecTimeBuffer)
        SetRegistry(sSection, "RecTimeBuffer X", sGraphOptionsX.lRecTimeBuffer)

        ' Write Binary recording activ
        SetRegistry(sSection, "Compression T", sGraphOptionsT.bBinRecActiv)
        SetRegistry(sSection, "Compression X", sGraphOptionsX.bBinRecActiv)

        ' Write ring memory recording activ
        SetRegistry(sSection, "Ringaufzeichnung T", sGraphOptionsT.bRingRec)
        SetRegistry(sSection, "Ringaufzeichnung X", sGraphOptionsX.bRingRec)

        ' Write AutoFileName
        SetRegistry(sSection, "AutoFileName T", sGraphOptionsT.bAutoFileName)
        SetRegistry(sSection, "AutoFileName X", sGraphOptionsX.bAutoFileName)

        'A79WN-20130205: Bei Zeigen des aktuellen Kurvenwertes mit Fadenkreuz wird an dessen 
        'Position anstatt am jeweiligen Mauseiger der aktuelle Wert in der Kurvendarstellung angezeigt.
        SetRegistry(sSection, "ShowCurrentValueByCrosshair", bGraphCrosshairCurrentValue)

        If wDefComm = BUS_TYPE_CAN_J1939 Then
            ' Write Can Bus settings
            sSection = "CAN-Bus"
            SetRegistry(sSection, "CanBaud", wCanBaudRateIndex)
            SetRegistry(sSection, "DeviceType", wDeviceType)
            SetRegistry(sSection, "DeviceNumber", wDeviceNumber)
            SetRegistry(sSection, "MyNodeNumber", wMyNodeNumber)
        End If


        If wDefComm = BUS_TYPE_CAN_WRAP_CONV Then
            ' Write Can Bus settings
            sSection = "CAN-Bus"
            SetRegistry(sSection, "CanBaud", wCanBaudRateIndex)
            SetRegistry(sSection, "MsgType", cWrapMsgType)
            SetRegistry(sSection, "Rx-Identifier", lWrapRxIdentifier)
            SetRegistry(sSection, "Tx-Identifier", lWrapTxIdentifier)
        End If

        If wDefComm = BUS_TYPE_UDP Then
            ' Write UDP settings
            SetRegistry("UDPConnection", "UDPLocalIP", sUDPLocalIP)
            SetRegistry("UDPConnection", "UDPRemoteIP", sUDPRemoteIP)
            SetRegistry("UDPConnection", "UDPRemotePort", lUDPRemotePort)
            SetRegistry("UDPConnection", "UDPRemoteBroadcastPort", lUDPBroadcastPort)
        End If

        ' write directory entry of dialog box to registry
        sSection = "File"
        With My.Application
            ' Path and name are stored as one string; LoadIniFile splits them again with GetPath
            ' and GetFilename.
            For i = 0 To UBound(sFileDlg)
                SetRegistry(sSection, "File" & Trim(Str(i)), sFileDlg(i).sPath & sFileDlg(i).sFileName)
            Next i
        End With

        ' Save most recent paths
        For i = 0 To 9
            ' All ten slots are written. Unused slots get "", so entries from a longer earlier
            ' list are cleared.
            If i < sRecentNorrolixFiles.Count Then
                Dim sRecentFile As String = sRecentNorrolixFiles.ElementAt(i)
                SetRegistry(sSection & "\RecentFiles", "File" & i.ToString, sRecentFile)
            Else
                SetRegistry(sSection & "\RecentFiles", "File" & i.ToString, "")
            End If
        Next

        ' Save most recent versions
        For i = 0 To 9
            If i < sRecentVersions.Count Then
                Dim sRecentVersion As String = sRecentVersions.ElementAt(i)
                SetRegistry("Options\RecentVersions", "Version" & i.ToString, sRecentVersion)
            Else
                SetRegistry("Options\RecentVersions", "Version" & i.ToString, "")
            End If
        Next
        'A79WN-20150706: delete my instance number from registry
        i = CInt(GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000", "InstanceNum", 0))
        ' Each running instance owns bit lMyInstance. Example: InstanceNum 7 and lMyInstance 2
        ' gives 7 And Not 4 = 3.
        SetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000", "InstanceNum", i And Not (2 ^ lMyInstance))
    End Sub


    'A28WA-20140303: Create a new message box which uses standard logic in case of command mode
    ' folder could not be created.
    Public Function CreateDirectory(sDirName As String) As Boolean
        ' Returns True also when the directory already exists. Only an access error shows a
        ' message; every other failure just returns False.
        Try
            IO.Directory.CreateDirectory(sDirName)
        Catch exUA As UnauthorizedAccessException
            NORROLIXMsgBox(sLanguage(1660) & " " & sDirName, MsgBoxStyle.Exclamation, "FenneVik")
            Return False
        Catch e As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Copies the file to a .bak beside it, replacing everything after the last dot: "data.cfg"
    ''' becomes "data.bak". Errors are ignored throughout, because Kill fails when no backup exists
    ''' yet and the copy must still run. If the old .bak cannot be deleted, the copy fails too and
    ''' no new backup is written.
    ''' </summary>
    Public Sub MakeBackup(ByVal sFileName As String)
        On Error Resume Next

        ' If file exists make backup
        ' STS-A-00104: If bck file is read only, you cannot delete it.
        If File.Exists(sFileName) Then
            If InStr(sFileName, ".") Then
                Kill(LeftString(sFileName, InStrRev(sFileName, ".")) & "bak")
                File.Copy(sFileName, LeftString(sFileName, InStrRev(sFileName, ".")) & "bak")
            Else
                Kill(sFileName & ".bak")
                File.Copy(sFileName, sFileName & ".bak")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks Windows for a unique name in sPath with prefix "~Dc". With uUnique 0 the API also
    ''' creates the empty file. The result is cut at the first null character of the 255-char
    ''' buffer.
    ''' </summary>
    Public Function GetTempFile(ByVal sPath As String) As String
        Dim sTemp As String
        Dim iPos As Integer

        sTemp = ""
        sTemp = Space(255)
        GetTempFileName(sPath, "~Dc", 0, sTemp)
        iPos = InStr(1, sTemp, Chr(0))
        If iPos > 0 Then
            GetTempFile = LeftString(sTemp, iPos - 1)
        Else
            GetTempFile = sTemp
        End If
    End Function

    ''' <summary>
    ''' Appends the bytes from lBeginPos up to, but not including, lEndPos from wOrgFile to the end
    ''' of wTempFile. Positions are 1-based like Seek, and lEndPos is cut to LOF+1. Example: 1 to
    ''' 2049 copies 2048 bytes in two 1024-byte chunks. Nothing is copied when lEndPos &lt;=
    ''' lBeginPos.
    ''' </summary>
    Public Sub FileContentCopy(ByVal lBeginPos As Integer, ByVal lEndPos As Integer, ByVal wTempFile As Short, ByVal wOrgFile As Short)
        Dim sBlock As String
        Dim iLen As Integer
        Dim iRead As Integer

        sBlock = ""
        If lEndPos > (FileSystem.LOF(wOrgFile) + 1) Then lEndPos = CInt(FileSystem.LOF(wOrgFile) + 1)
        iLen = lEndPos - lBeginPos

        If iLen > 0 Then
            Seek(wOrgFile, lBeginPos)
            Seek(wTempFile, FileSystem.LOF(wTempFile) + 1)
            Do
                If iLen >= 1024 Then
                    iRead = 1024
                    iLen = iLen - 1024
                Else
                    iRead = iLen
                    iLen = 0
                End If
                ' FileGet into a string reads as many bytes as the string is long, so the buffer
                ' length sets the chunk size.
                sBlock = Space(iRead)
                FileGet(wOrgFile, sBlock)
                FilePut(wTempFile, sBlock)
            Loop While (iLen > 0)
        End If
    End Sub

    ''' <summary>
    ''' On error shows the exception and returns Nothing, which is DateTime.MinValue.
    ''' </summary>
    Public Function FileLastWriteTime(ByRef Path As String) As DateTime
        Try
            Return My.Computer.FileSystem.GetFileInfo(Path).LastWriteTime
        Catch err As Exception
            MessageBox.Show(err.ToString)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns today as an OLE Automation day number, raised to the latest last-access day of
    ''' several system files. The result is therefore never earlier than today's clock value.
    ''' </summary>
    Public Function GetSystemDate() As Integer
        Dim lDate As Integer
        Dim SWhivePath As String
        Dim HarwareHivePath As String

        lDate = CInt(Today.ToOADate)
        'Check last modification date of any system file
        CheckDate("c:\pagefile.sys", lDate)
        CheckDate(Environ("USERPROFILE") & "\ntuser.dat", lDate)
        SWhivePath = GetSysDir() & "\config\software"
        CheckDate(SWhivePath, lDate)
        HarwareHivePath = GetSysDir() & "\config\system"
        CheckDate(HarwareHivePath, lDate)

        GetSystemDate = lDate
    End Function

    Private Sub CheckDate(ByVal sFile As String, ByRef lDate As Integer)
        Dim check_date As Integer
        If System.IO.File.Exists(sFile) Then
            ' CInt rounds to the nearest day, so an access after noon counts as the next day; for
            ' example 45000.6 becomes 45001.
            check_date = CInt(System.IO.File.GetLastAccessTime(sFile).ToOADate)
            If check_date > lDate Then lDate = check_date
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the system date is earlier than the date in the dongle, or later than the
    ''' expiry date. When a real dongle is present and the date has moved forward, the new date is
    ''' written to the dongle before the expiry test.
    ''' </summary>
    Public Function CheckExpiryDate() As Boolean
        Dim expiry_date As Integer
        Dim actual_date As Integer
        Dim dongle_date As Integer

        expiry_date = GetExpiryDate()
        actual_date = GetSystemDate()
        dongle_date = GetDongleDate()

        If (actual_date < dongle_date) Then
            ' actual date is lower than date in dongle
            CheckExpiryDate = True
        Else
            If actual_date <> dongle_date Then
                If bDongleInfoAvailable And Not bDemoVersion And Not bNoDongle Then
                    SetDongleDate(actual_date)
                End If
            End If
            If actual_date > expiry_date Then
                CheckExpiryDate = True
            Else
                CheckExpiryDate = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns an Integer, so success is -1 (True converted) and cancel is 0. On an exception the
    ''' result stays 0. The chosen path and name are kept in sFileDlg(22) for the next call.
    ''' </summary>
    Public Function GetOMDDataFilename(ByVal sTitle As String) As Integer
        Dim dummy As DummyForm
        Dim Meldung As SaveFileDialog
        Dim response As DialogResult

        Try
            dummy = New DummyForm
            Meldung = New SaveFileDialog
            With Meldung
                .FileName = sFileDlg(22).sFileName
                .InitialDirectory = sFileDlg(22).sPath
                .Filter = sLanguage(812) & " (*.txt)|*.txt"
                .FilterIndex = 1
                .AddExtension = True
                .CheckFileExists = False
                .DefaultExt = "txt"
                .Title = sTitle
                ' LoadiniDialog supplies the owner window. SaveiniDialog is called on both
                ' outcomes, so every LoadiniDialog has its matching call.
                response = .ShowDialog(CMDialog.LoadiniDialog(dummy, .Title))
                If response = System.Windows.Forms.DialogResult.OK Then
                    CMDialog.SaveiniDialog(dummy)
                    sFileDlg(22).sPath = GetPath(.FileName)
                    sFileDlg(22).sFileName = GetFilename(.FileName)
                    GetOMDDataFilename = True
                Else
                    CMDialog.SaveiniDialog(dummy)
                    GetOMDDataFilename = False
                End If

            End With
        Catch err As Exception
            GlobalErrorHandler()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for sFileDlg(10); returns -1 on success and 0 otherwise.
    ''' </summary>
    Public Function GetMapDataFilename(ByVal sTitle As String) As Integer
        Dim dummy As DummyForm
        Dim Meldung As SaveFileDialog
        Dim response As DialogResult

        Try
            GetMapDataFilename = False

            dummy = New DummyForm
            Meldung = New SaveFileDialog
            With Meldung
                .FileName = sFileDlg(10).sFileName
                .InitialDirectory = sFileDlg(10).sPath
                .Filter = sLanguage(812) & " (*.txt)|*.txt"
                .FilterIndex = 1
                .AddExtension = True
                .CheckFileExists = False
                .DefaultExt = "txt"
                .Title = sTitle
                response = .ShowDialog(CMDialog.LoadiniDialog(dummy, .Title))
                If response = System.Windows.Forms.DialogResult.OK Then
                    CMDialog.SaveiniDialog(dummy)
                    sFileDlg(10).sPath = GetPath(.FileName)
                    sFileDlg(10).sFileName = GetFilename(.FileName)
                    GetMapDataFilename = True
                Else
                    CMDialog.SaveiniDialog(dummy)
                End If

            End With
        Catch err As Exception
            GetMapDataFilename = False
            GlobalErrorHandler()
        End Try
    End Function

    ''' <summary>
    ''' Same pattern for sFileDlg(11), with a fixed title.
    ''' </summary>
    Public Function GetTextFileName() As Boolean
        Dim dummy As DummyForm
        Dim Meldung As SaveFileDialog
        Dim response As DialogResult

        dummy = New DummyForm
        Meldung = New SaveFileDialog
        Try
            GetTextFileName = False
            With Meldung
                .FileName = sFileDlg(11).sFileName
                .InitialDirectory = sFileDlg(11).sPath
                .Filter = sLanguage(812) & "(*.txt)|*.txt"
                .FilterIndex = 1
                .DefaultExt = "txt"
                .Title = sLanguage(855)
                .AddExtension = True
                .CheckFileExists = False
                response = .ShowDialog(CMDialog.LoadiniDialog(dummy, .Title))
                If response = System.Windows.Forms.DialogResult.OK Then
                    CMDialog.SaveiniDialog(dummy)
                    sFileDlg(11).sPath = GetPath(.FileName)
                    sFileDlg(11).sFileName = GetFilename(.FileName)
                    GetTextFileName = True
                Else
                    CMDialog.SaveiniDialog(dummy)
                End If
            End With
        Catch err As Exception
            GetTextFileName = False
            GlobalErrorHandler()
        End Try
    End Function

    ''' <summary>
    ''' Only the folder is remembered in sFileDlg(32). The proposed name is built each time from
    ''' system name and software version, with invalid characters replaced by "-". Returns "" on
    ''' cancel.
    ''' </summary>
    Public Function GetFileNameForExportToPDF() As String
        Dim dummy As New DummyForm
        Dim Meldung As New SaveFileDialog

        With Meldung
            .FileName = CleanFilename(sProperties.sSystemName & "_" & sProperties.sSoftwareVersionName, "-")
            .InitialDirectory = sFileDlg(32).sPath
            .Filter = sLanguage(2049) & " (*.pdf)|*.pdf"
            .FilterIndex = 1
            .CheckFileExists = False
            .DefaultExt = "pdf"
            .Title = sLanguage(2047)
            .AddExtension = True

            If .ShowDialog(CMDialog.LoadiniDialog(dummy, .Title)) = Windows.Forms.DialogResult.OK Then
                sFileDlg(32).sPath = GetPath(.FileName)
                CMDialog.SaveiniDialog(dummy)
                Return .FileName
            Else
                CMDialog.SaveiniDialog(dummy)
                Return String.Empty
            End If
        End With
    End Function


    ''' <summary>
    ''' Collects the 1-based byte positions of the recording markers in a recorder file. Positions
    ''' alternate: a [RecordingTime] or [RecordingTimeBinary] start, then its [TotalTime] or
    ''' [TotalTimeBinary] end. The array always ends with one unused slot, so one complete recording
    ''' gives three elements. Returns True once any marker was found. Read errors are swallowed and
    ''' leave whatever was collected so far.
    ''' </summary>
    Public Function GetRecorderPositions(ByVal sFileName As String, ByRef lPositions() As Integer) As Boolean
        Dim i As Integer, number_of_blocks As Integer, handle As Short, j As Integer,
            lLength As Integer, sBlock As String,
            sLast As String = "",
            sLine As String = "",
            sTemp As String = "",
            sBuffer As String = ""

        ReDim lPositions(0)
        GetRecorderPositions = False

        handle = CShort(FreeFile())
        Try
            FileOpen(handle, sFileName, OpenMode.Binary, OpenAccess.Default, OpenShare.Shared)
            Try
                ' LOF is a Long. Sizes above Integer range make CInt throw, and the inner Catch
                ' applies the same clamp as for a negative result.
                lLength = CInt(FileSystem.LOF(handle))
                ' LOF returns >4GB file size as negative value
                If lLength < 0 Then
                    ' set length to >4GB in both cases - minor logic
                    lLength = 2147480000
                End If
            Catch exArgument As Exception
                ' correct length in both cases - minor logic
                lLength = 2147480000
            End Try

            ' Example: 2500 bytes gives two full blocks plus one partial block, so 3 blocks. A
            ' file of up to 1024 bytes is read as one block.
            If lLength <= 1024 Then
                number_of_blocks = 1
            Else
                number_of_blocks = lLength \ 1024

                If lLength Mod 1024 <> 0 Then number_of_blocks = number_of_blocks + 1
            End If

            sBuffer = ""

            j = 1
            For i = 0 To number_of_blocks - 1
                ' 2147478976 is the clamp value 2147480000 minus 1024. Past it, only the bytes
                ' left up to the clamp are read, so the last block ends at that length.
                If Seek(handle) > 2147478976 Then
                    sBlock = Space(CInt(lLength - Seek(handle)))
                Else
                    sBlock = Space(1024)
                End If

                FileGet(handle, sBlock)
                ' sTemp holds the previous block followed by the current one, so a marker split
                ' across a block boundary is still found whole.
                sTemp = sBuffer + sBlock
                ' At the start of each block the awaited marker is chosen again. When a start is
                ' awaited, the binary variant wins only if it comes first. When an end is awaited,
                ' a start marker found before it replaces the unfinished start.
                If sLine <> "[TotalTime]" And sLine <> "[TotalTimeBinary]" Then
                    Dim posBinaryStart As Integer, posTextStart As Integer
                    posTextStart = InStr(j, sTemp, "[RecordingTime]")
                    posBinaryStart = InStr(j, sTemp, "[RecordingTimeBinary]")
                    If posBinaryStart > 0 And (posTextStart > posBinaryStart Or posTextStart = 0) Then
                        sLine = "[RecordingTimeBinary]"
                    Else
                        sLine = "[RecordingTime]"
                    End If
                Else
                    Dim posAwaited As Integer, posTextStart As Integer, posBinaryStart As Integer
                    posTextStart = InStr(j + 1, sTemp, "[RecordingTime]")
                    posBinaryStart = InStr(j + 1, sTemp, "[RecordingTimeBinary]")
                    posAwaited = InStr(j, sTemp, sLine)
                    If posTextStart > 0 And (posTextStart < posAwaited Or posAwaited = 0) Then
                        sLine = "[RecordingTime]"
                        ' Shrinking by one drops the empty tail slot. The next stored position
                        ' then overwrites the start of the recording that never got an end marker.
                        ReDim Preserve lPositions(UBound(lPositions) - 1)
                    ElseIf posBinaryStart > 0 And (posBinaryStart < posAwaited Or posAwaited = 0) Then
                        sLine = "[RecordingTimeBinary]"
                        ReDim Preserve lPositions(UBound(lPositions) - 1)
                    End If
                End If

                Dim pos As Integer
                pos = InStr(j, sTemp, sLine)
                Do Until pos = 0
                    j = pos
                    If Len(sTemp) > 1024 Then
                        ' Converts j to a file position. When sTemp holds two blocks, it begins
                        ' with the previous block, which starts at byte (i-1)*1024+1. Example: i =
                        ' 2 and a marker at j = 1500 in a 2048-char sTemp gives 1500 + 1024 =
                        ' 2524.
                        lPositions(UBound(lPositions)) = j + (i - 1) * 1024
                    Else
                        lPositions(UBound(lPositions)) = j + i * 1024
                    End If
                    ' Grows the array so the next position has a free slot. This is what leaves
                    ' the trailing unused element.
                    ReDim Preserve lPositions(UBound(lPositions) + 1)
                    If sLine = "[RecordingTime]" Or sLine = "[RecordingTimeBinary]" Then
                        Dim posBinaryStart As Integer, posTextStart As Integer
                        If sLine = "[RecordingTimeBinary]" Then
                            sLine = "[TotalTimeBinary]"
                        Else
                            sLine = "[TotalTime]"
                        End If
                        posTextStart = InStr(j + 1, sTemp, "[RecordingTime]")
                        posBinaryStart = InStr(j + 1, sTemp, "[RecordingTimeBinary]")
                        Dim posAwaited As Integer

                        posAwaited = InStr(j, sTemp, sLine)
                        ' Same rule as at block start: a start marker before the awaited end
                        ' marker means the stored start has no end, and it is discarded.
                        If posTextStart > 0 And (posTextStart < posAwaited Or posAwaited = 0) Then
                            sLine = "[RecordingTime]"
                            ReDim Preserve lPositions(UBound(lPositions) - 1)
                        ElseIf posBinaryStart > 0 And (posBinaryStart < posAwaited Or posAwaited = 0) Then
                            sLine = "[RecordingTimeBinary]"
                            ReDim Preserve lPositions(UBound(lPositions) - 1)
                        End If
                    Else
                        Dim posTextStart As Integer, posBinaryStart As Integer
                        ' After an end marker the next start is searched. The binary start wins
                        ' only when it comes before the text start or the text start is absent.
                        posTextStart = InStr(j, sTemp, "[RecordingTime]")
                        posBinaryStart = InStr(j, sTemp, "[RecordingTimeBinary]")
                        If posBinaryStart > 0 And (posTextStart > posBinaryStart Or posTextStart = 0) Then
                            sLine = "[RecordingTimeBinary]"
                        Else
                            sLine = "[RecordingTime]"
                        End If
                    End If

                    GetRecorderPositions = True

                    pos = InStr(j + 1, sTemp, sLine)

                Loop
                ' The current block becomes the first half of the next sTemp. Moving j back by
                ' 1024 keeps it on the same byte when the last marker lay in the current block.
                sBuffer = sBlock
                If (j > 1024) Then
                    j = j - 1024
                End If
            Next i

        Catch ex As Exception

        Finally
            FileClose(handle)
        End Try

    End Function


    Public Function DebugString(ByVal t As String)
        Dim i As Integer
        Dim sTemp As String

        sTemp = ""
        sTemp = ""
        For i = 1 To LenB(t)
            sTemp = sTemp & RightString("00" + Hex(AscB(MidString(t, i - 1, 1))), 2) & " "
        Next i
        Return Nothing
    End Function


    Public Function DebugBytes(ByRef bBytes() As Byte)
        Dim Block As Long, BlockSize As Long, i As Long, bPos As Long

        DebugBytes = Nothing
        Dim sLine As String
        sLine = ""
        BlockSize = (UBound(bBytes) / 8) + 1
        For Block = 0 To BlockSize
            For i = 0 To 7
                bPos = Block * 8 + i
                If bPos <= UBound(bBytes) Then
                    sLine = sLine + Right("00" + Hex(bBytes(bPos)), 2) + " "
                End If
            Next i
        Next Block

    End Function

    ''' <summary>
    ''' Returns the lines split on CRLF; lines ended by a bare LF stay joined.
    ''' </summary>
    Public Function OpenParFile(ByVal sFileName As String) As String()
        Dim sTemp As String = ""
        sTemp = Utility.BytesToString(IO.File.ReadAllBytes(sFileName), wLanguageIndex)

        Return Split(sTemp, vbNewLine)
    End Function


    ''' <summary>
    ''' Returns the file's text followed by the text of every file listed after its [ExternParFile]
    ''' line, each included the same way. Listed names are relative to the including file's folder,
    ''' and the list ends at the first empty line.
    ''' </summary>
    Private Function InputParFile(ByRef sFileName As String) As String
        Dim bFileContent() As Byte
        Dim sFileContent As String
        Dim vParFile() As String
        Dim sFile As String
        Dim i As Integer

        'io to get the extern filename
        bFileContent = IO.File.ReadAllBytes(sFileName)
        sFileContent = Utility.BytesToString(bFileContent, 2)
        ' The appended CRLF adds a final empty element, so SearchForNextStringField, which never
        ' reads the last element, can still reach the real last line.
        vParFile = Split(sFileContent & vbNewLine, vbNewLine)

        i = 0
        If SearchForNextStringField(vParFile, i, "[ExternParFile]") Then
            sFile = GetPath(sFileName) & vParFile(i)
            Do While sFile <> ""
                If File.Exists(sFile) Then sFileContent = sFileContent + InputParFile(sFile)
                If i < UBound(vParFile) Then
                    i = i + 1
                    If vParFile(i) <> "" Then
                        sFile = GetPath(sFileName) & vParFile(i)
                    Else
                        sFile = ""
                    End If
                Else
                    sFile = ""
                End If
            Loop
        End If

        InputParFile = sFileContent

    End Function

    Public Function IsRelativePath(ByVal Path As String) As Boolean
        ' check if path is relative, relative path hasn't a drive character
        Return PathIsRelative(Path) <> 0
    End Function

    ''' <summary>
    ''' bChangedParFile is True only when the write time differs from the one kept by the previous
    ''' call. The first call after start reports a change whenever the file can be read.
    ''' </summary>
    Public Sub ChangedParFile(ByVal sFile As String)
        If sParFileChanged.LastWriteTime <> FileLastWriteTime(sFile) Then
            sParFileChanged.LastWriteTime = FileLastWriteTime(sFile)
            sParFileChanged.bChangedParFile = True
        Else
            sParFileChanged.bChangedParFile = False
        End If
    End Sub

    ''' <summary>
    ''' Runs t on a pool thread and waits at most 4 seconds. Returns True only if t finished in time
    ''' and returned True. After a timeout t keeps running in the background. An exception from t is
    ''' shown and gives False.
    ''' </summary>
    Public Function CheckTask(t As Func(Of Boolean)) As Boolean
        ' use task to call a potentially blocking function
        Try
            CheckTask = False

            Dim task As System.Threading.Tasks.Task(Of Boolean) = System.Threading.Tasks.Task(Of Boolean).Factory.StartNew(t)
            task.Wait(4000)
            If task.Status = TaskStatus.RanToCompletion Then

                If task.Result = True Then
                    CheckTask = True
                    Return CheckTask
                End If

            End If
        Catch ex As AggregateException
            MessageBox.Show(ex.Message)
        End Try

    End Function


    ' Summary:
    '     Checks the file is locked.
    '
    ' Parameters:
    '    PathToFileWithFileName
    '     File path created by Path.Combine(PathToFile, FileName)
    '
    ' Remarks:
    '     FileStream is a high performance solution.
    '
    ' Returns:
    '     True File is locked
    '     False File not locked
    Public Function CheckFileLocked(PathToFileWithFileName As String) As Boolean
        ' Opens with FileShare.None, so any other open handle, and also missing read permission,
        ' counts as locked. A missing file or an empty path gives False.
        If CheckFileExist(PathToFileWithFileName) Then
            ' Only do something if the path is valid and accessible.
            Try
                ' Open the file to test it.
                Using stream As FileStream = File.Open(PathToFileWithFileName, FileMode.Open, FileAccess.Read, FileShare.None)
                    stream.Close()
                End Using

            Catch ex As Exception
                Return True
            End Try
        End If

        'Return file is not locked
        Return False
    End Function

    ' Summary:
    '     Check file exist.
    '
    ' Parameters:
    '    sPathToFileWithFileName -> File path created by Path.Combine(PathToFile, FileName)
    '
    ' Returns:
    '     True   -> File exist
    '     False  -> File doesn't exists, or an empty string was passed to method
    Public Function CheckFileExist(sPathToFileWithFileName As String) As Boolean
        Return If(String.IsNullOrEmpty(sPathToFileWithFileName),
                   False,
                   FileIO.FileSystem.FileExists(sPathToFileWithFileName))
    End Function

    ' Summary:
    '     Check async if the file exist.
    '
    ' Parameters:
    '    PathToFileWithFileName
    '     File path created by Path.Combine(PathToFile, FileName)
    '
    '    lTimeOut  -> Time In Milliseconds to wait at least to this async function
    '                 return value or the very quickly
    '
    ' Returns:
    '     True   -> File exists
    '     False  -> File doesn't exists
    Public Function CheckFileExistAsync(ByVal sPathToFileWithFileName As String, Optional ByVal lTimeOut As Long = 200) As Boolean
        ' If the check does not finish within lTimeOut milliseconds, the file counts as missing.
        Dim oFileExistsTask As Object = FileExistsAsync(sPathToFileWithFileName)
        If oFileExistsTask.Wait(lTimeOut) AndAlso oFileExistsTask.Result Then
            Return True
        End If

        Return False
    End Function

    Private Async Function FileExistsAsync(ByVal path As String) As Task(Of Boolean)
        Return Await Task.Factory.StartNew(Function() File.Exists(path)).ConfigureAwait(False)
    End Function

    ' Folders Transfer from old to new directories automatically
    ' All messages about directory transfer.
    ' Summary:
    '     Checks the Path exist.
    '
    ' Parameters:
    '    Path:
    '     Directory path
    '
    ' Returns:
    '     True         Path exist
    '     False        Path doesn't exist
    Public Function CheckPathExist(Path As String) As Boolean
        Return If(String.IsNullOrEmpty(Path),
                   False,
                   Directory.Exists(Path))
    End Function

    ''' <summary>
    ''' Cleans the filename of invalid characters that may be used for
    ''' file or system names (such as when exporting to .pdf).
    ''' This is done so that no exception is thrown as a result.
    ''' </summary>
    ''' <param name="sFilename">String that represents a filename (not path).</param>
    ''' <param name="sChar">String that is passed to the Regex to decide what
    ''' characters to replace the invalid characters.</param>
    Public Function CleanFilename(sFilename As String, Optional sChar As String = "") As String
        ' Replaces \ / : ? * ^ " < > | with sChar. Example: "A/B:C" with "-" gives "A-B-C". Other
        ' characters, such as control characters, are left as they are.
        Return Regex.Replace(sFilename, "[\\/:?*^""<>|]", sChar)
    End Function

    ' Copy files if already exist
    ' A79WN-20150924: Function to generate file name for copy files.
    ' The new file name format is eg.: xxxxxxx - Kopie(nn) 
    ' This function checks in the file system the last copy of the file and create a
    ' new one for this file.
    ' Eg.: xxxxxxx - Kopie.xxx -> if xxxxxxx - Kopie(1).xxx is not found then return 
    ' xxxxxxx - Kopie.xxx as name for copied file.
    ' Parameter:
    '   sPathOfFile:  full path and file name 
    '                 C:\Program Files (x86)\FenneVik\Application Data\EDS\Import_File.eds
    Public Function GetFileNameCopy(ByVal sPathOfFile As String) As String
        Dim sPathOfFileCopied As String = String.Empty
        Dim sFileExtension As String

        ' A79WN-20150924: Genaration of different file copy naming versions
        Dim sFileNameVersion As String = ""
        Dim sFileCopy As String = " - Kopie"
        Dim iFileIndex As Integer = 0

        Try
            ' The first candidate has no number: "Import_File - Kopie.eds", then "Import_File -
            ' Kopie(1).eds", then "(2)" and so on until a name is free. Any exception, such as an
            ' invalid path, gives "".
            Do
                'name one file copy
                sFileNameVersion = sFileCopy & If(iFileIndex > 0, "(" & iFileIndex & ")", String.Empty)

                'A79WN-20150924: sPathOfFileCopied ist ein reiner Dateiname basierend auf sPathOfFile
                sPathOfFileCopied = My.Computer.FileSystem.GetFileInfo(sPathOfFile).DirectoryName
                sFileExtension = My.Computer.FileSystem.GetFileInfo(sPathOfFile).Extension
                'A79WN-20150924: Zusammengesetzter Dateipfad zur Existenzpruefung des Dateinamens
                sPathOfFileCopied = sPathOfFileCopied & "\" & System.IO.Path.GetFileNameWithoutExtension(sPathOfFile) & sFileNameVersion & sFileExtension
                iFileIndex += 1
            Loop While System.IO.File.Exists(sPathOfFileCopied)

            GetFileNameCopy = sPathOfFileCopied
        Catch ex As Exception
            GetFileNameCopy = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Shortens the path chars.</summary>
    ''' <returns>
    ''' Returns the maximal shortened path chars using ...\ and the file name
    ''' </returns>
    Public Function PathShorten(ByVal sFileName As String, fTextWidth As Double) As String
        'A79WN-20151117: Pfad soviel wie moeglich beibehalten und vom Dateinamen ausgehend verkuerzen und mit Puntkten ersetzen

        Dim iSlashPos As Short = 0
        Dim iPrevSlashPos As Short = 0
        Dim bEndOfShortingLoop As Boolean
        Dim sTempPath As String = ""

        iSlashPos = InStrRev(sFileName, "\")
        If iSlashPos > 0 Then
            ' Each pass cuts one more folder before the file name. Example: "C:\a\b\c\f.txt" tries
            ' "C:\a\b\ ...\f.txt", then "C:\a\ ...\f.txt", then "C:\ ...\f.txt", which is returned
            ' even if still too wide. The first candidate already drops one folder, even when the
            ' full path would fit.
            Do
                If iSlashPos > 1 Then iPrevSlashPos = InStrRev(sFileName, "\", iSlashPos - 1) Else iPrevSlashPos = 0
                If iPrevSlashPos > 0 Then
                    iSlashPos = iPrevSlashPos
                    PathShorten = LeftString(sFileName, iSlashPos) & " ...\" & GetFilename(sFileName)
                    If TextWidth(PathShorten, gfrmMain) <= fTextWidth Then
                        bEndOfShortingLoop = True
                    End If
                Else
                    PathShorten = LeftString(sFileName, iSlashPos) & " ...\" & GetFilename(sFileName)
                    bEndOfShortingLoop = True
                End If
            Loop Until bEndOfShortingLoop = True
        Else
            PathShorten = GetFilename(sFileName)
        End If
    End Function

    ''' <summary>
    ''' Converts each .norrolix file to .hzc and each .hzc to .norrolix beside the source; other
    ''' extensions are skipped. Stops at the first failure with False, and files converted before it
    ''' stay converted.
    ''' </summary>
    Public Function ConvertNorrolixToHzc(ByVal sFilenamesList() As String) As Boolean
        Try
            If Not sFilenamesList Is Nothing AndAlso sFilenamesList.Count = 0 Then
                Return False
            End If

            For i As Integer = 0 To sFilenamesList.Count - 1
                Dim sExtension As String = IO.Path.GetExtension(sFilenamesList(i))
                Dim sFilenameNoExt As String = IO.Path.GetFileNameWithoutExtension(sFilenamesList(i))
                Dim sFilePathNoExt As String = IO.Path.Combine(IO.Path.GetDirectoryName(sFilenamesList(i)), sFilenameNoExt)
                Dim sFileContent As String = String.Empty

                Select Case sExtension.ToLower()
                    Case ".norrolix" 'Load .norrolix -> save .hzc
                        sFileContent = Utility.BytesToString(My.Computer.FileSystem.ReadAllBytes(sFilenamesList(i)), 0)
                        If Not Params.ConvertTextAndSaveToFile(sFilePathNoExt & ".hzc", sFileContent, True) Then
                            Return False
                        End If

                    Case ".hzc" 'Load .hzc -> save .norrolix
                        If Not Params.LoadParamsToString(sFilenamesList(i), sFileContent) OrElse _
                            Not Params.ConvertTextAndSaveToFile(sFilePathNoExt & ".norrolix", sFileContent, False) Then
                            Return False
                        End If

                    Case Else
                        Continue For

                End Select
            Next i

            Return True

        Catch ex As Exception
            NORROLIXMsgBox(ex.Message, MsgBoxStyle.Critical, "FenneVik")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Convert files of type CSV (or their equvivalent non CSV ones),
    ''' including: .csv, .rec, to RECDB file fromat.
    ''' </summary>
    ''' <param name="sFileNames"></param>
    ''' <returns>True if files have been converted successfully, 
    ''' otherwise False</returns>
    ''' <remarks>All files should be of the same format, if not
    ''' the routine simply returns False.</remarks>
    Public Function ConvertFilesToRecDB(ByVal sFileNames() As String, _
                                        Optional ByVal bAskForConvert As Boolean = True) As Boolean
        ' Returns False at once when the extensions differ, or when they are not .rec (or .csv
        ' with bCSVImportAllowed).
        Try
            Dim eResult As DialogResult
            Dim bDoNotAskForRecDBPath As Boolean = False

            'An extra-check in order to avoid wrong conversions for users
            'A extension compare cannot hurt therefore we do it
            Dim sExtension As String = LCase(GetFileExtension(sFileNames(0)))
            For Each s As String In sFileNames
                If LCase(GetFileExtension(s)) <> sExtension Then
                    Return False
                End If
            Next s

            'An extra check in order to avoid wrong conversions for non CSV import mode
            If sExtension <> ".rec" AndAlso (Not bCSVImportAllowed OrElse sExtension <> ".csv") Then
                Return False
            End If

            'Should display the message box or not
            If bAskForConvert Then
                Dim Result As Integer = NORROLIXMsgBox(Replace(sLanguage(2086), "xxx", vbNewLine), vbYesNo + vbExclamation, sLanguage(40))
                If Result <> vbYes Then Return False
            End If

            ' Element 0 means "apply to all files", element 1 "go on with the import", element 2
            ' the CSV import mode.
            vGlobalHandOver = New Object(2) {}
            vGlobalHandOver(0) = False 'Do not process to all
            vGlobalHandOver(1) = False 'Do not import record
            vGlobalHandOver(2) = eCsvImportModes.eDefault

            'If we have to convert EVERYTHING we should ask only once the target directory
            If sFileNames.Length > 1 Then
                If NORROLIXMsgBox(Replace(sLanguage(2093), "xxx", vbNewLine), _
                             vbYesNo + vbExclamation, _
                             sLanguage(2056)) = vbYes Then bDoNotAskForRecDBPath = True
            End If

            ' on csv file conversion, get the header-end-position first, start conversion and hand it over to the
            ' ShowWaitingWindow -> Conversion-method, which needs parameter-structure first (eventually)
            ' After conversion, continue with file-decision of CSSDataLogger-conversion later (see below)
            If sExtension = ".csv" AndAlso sFileNames.Count = 1 AndAlso _
               gfrmMain.MenuItemCSSDataloggerConverter.Available AndAlso
               GetFilename(sFileNames(0)) = "TestDrive.csv" Then

                ' csv-file to be converted is CSS-Datalogger file
                ' read header/value-line
                Dim sLine As String
                ' Reached only for a single file named exactly "TestDrive.csv" (case-sensitive).
                ' If its first line contains "TimestampEpoch", it goes to ConvertLoggerFileToRec
                ' and this function returns False.
                Dim stream As System.IO.StreamReader = Nothing
                sLine = ""
                stream = New System.IO.StreamReader(sFileNames(0))

                sLine = stream.ReadLine
                stream.Close()

                'if csv-file is CSS-Datalogger file, then don't open export dialog box for recorder ==> convert directly and stop this function
                If sLine.Contains("TimestampEpoch") Then
                    ConvertLoggerFileToRec(sFileNames(0))
                    Return False
                End If

            End If

            'Else use given path
            If sFileNames.Length = 1 OrElse bDoNotAskForRecDBPath Then
                ' Reached for a single file, or when one target was accepted for all files. For a
                ' .rec source the proposed target is its name plus "db": "run.rec" becomes
                ' "run.recdb".
                Dim dummy As New DummyForm()
                Dim Meldung As New SaveFileDialog

                With Meldung
                    If sExtension = ".rec" Then
                        'STS-A-00567: Target-RECDB-Dateiname wird aus dem Namen der einen REC-Datei erzeugt
                        .InitialDirectory = GetPath(sFileNames(0))
                        .FileName = GetFilename(sFileNames(0)) & "db"
                    Else
                        .InitialDirectory = sFileDlg(31).sPath
                        .FileName = sFileDlg(31).sFileName
                    End If

                    'STS-D-00010 - Define the right extension for file save type
                    .Filter = sLanguage(2054) & " (*.recdb)|*.recdb"
                    .FilterIndex = 1
                    .DefaultExt = "recdb"
                    .Title = sLanguage(2053)
                    .CheckPathExists = True
                    .CheckFileExists = False
                    .OverwritePrompt = False

                    eResult = .ShowDialog(CMDialog.LoadiniDialog(dummy, .Title))
                    CMDialog.SaveiniDialog(dummy)

                    ' A target not ending in .recdb cancels the whole conversion.
                    If eResult <> System.Windows.Forms.DialogResult.OK OrElse LCase(IO.Path.GetExtension(.FileName)) <> ".recdb" Then
                        Return False
                    Else
                        sFileDlg(31).sPath = GetPath(.FileName)
                        sFileDlg(31).sFileName = GetFilename(.FileName)
                    End If

                End With
            End If

            If sExtension = ".csv" Then
                'Display the csv wizard
                sFileDlg(34).sPath = GetPath(sFileNames(0))
                sFileDlg(34).sFileName = GetFilename(sFileNames(0))
                Dim frmImport As New frmCSVImport
                ' If the import form leaves vGlobalHandOver(1) False, the function ends below with
                ' Return Nothing, which is False here.
                ShowModalWindow(frmImport)
                'In the case we should not proceed with the import return now
                If vGlobalHandOver(1) = False Then Return Nothing
            End If

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            'sFileNames should not be nothing now
            If sFileNames.Count > 1 AndAlso bDoNotAskForRecDBPath Then
                vGlobalHandOver(0) = True
            Else
                vGlobalHandOver(0) = False
            End If

            For wFile As Integer = 0 To sFileNames.Count - 1
                Dim sInfoText As String = sLanguage(2058)

                ' With several files and no common target, each target is named after its source
                ' ("a.rec" gives "a.recdb"), while the path in sFileDlg(31) stays as last set.
                If sFileNames.Count > 1 Then
                    If Not bDoNotAskForRecDBPath Then sFileDlg(31).sFileName = System.IO.Path.GetFileNameWithoutExtension(sFileNames(wFile)) & ".recdb"
                    sInfoText &= " " & wFile + 1 & " " & sLanguage(2044) & " " & sFileNames.Count
                End If

                If sExtension = ".csv" Then
                    sFileDlg(34).sPath = GetPath(sFileNames(wFile))
                    sFileDlg(34).sFileName = GetFilename(sFileNames(wFile))
                    ShowWaitingWindow(eWaitingRoutine.eConverterCSVToDB, sInfoText, _
                                             sLanguage(73), eWaitingType.eMsgAndProgBar)
                Else 'sExtension = ".rec"
                    sFileDlg(30).sPath = GetPath(sFileNames(wFile))
                    sFileDlg(30).sFileName = GetFilename(sFileNames(wFile))
                    ShowWaitingWindow(eWaitingRoutine.eConverterRecToDB, sInfoText, _
                                             sLanguage(73), eWaitingType.eMsgAndProgBar)
                End If

            Next wFile

            Cursor.Current = System.Windows.Forms.Cursors.Default

            ' Only the result of the last conversion is checked; -1 means success.
            If sWaiting.wReturnValue = -1 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
        End Try

    End Function

    ''' <summary>
    ''' True selects CSV files, False recorder files. The selection goes to ConvertFilesToRecDB
    ''' without the confirmation question. Exceptions are swallowed and give False.
    ''' </summary>
    Public Function GetFilesToConvert(bCSVOrRec As Boolean) As Boolean
        Dim result As DialogResult

        Try
            Dim dummy As New DummyForm()
            Dim Meldung As New System.Windows.Forms.OpenFileDialog

            With Meldung

                If bCSVOrRec Then
                    .Filter = sLanguage(2061) & " (*.csv)|*.csv"
                    .DefaultExt = "csv"
                    .Title = sLanguage(2161) '"CSV to DB Converter"
                    .InitialDirectory = sFileDlg(34).sPath
                    .FileName = sFileDlg(34).sFileName
                Else
                    .Filter = sLanguage(40) & " (*.rec)|*.rec"
                    .DefaultExt = "rec"
                    .Title = sLanguage(2056) '"CSS Datalogger Converter"
                    .InitialDirectory = sFileDlg(30).sPath
                    .FileName = sFileDlg(30).sFileName
                End If

                .FilterIndex = 1
                .ShowReadOnly = False
                .Multiselect = True

                result = .ShowDialog(CMDialog.LoadiniDialog(dummy, .Title))
                CMDialog.SaveiniDialog(dummy)

                If result = Windows.Forms.DialogResult.OK Then
                    GetFilesToConvert = ConvertFilesToRecDB(.FileNames, False)
                Else
                    GetFilesToConvert = False
                End If

            End With

        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Get the CSV logger file and convert it to rec file
    ''' </summary>
    Public Sub ConvertLoggerFileToRec(Optional ByVal sCSVFile As String = "")
        ' Does nothing unless bVersionInit is set. Every parameter listed by
        ' GetParametersForCssConvert must exist first. Source and target end up in sFileDlg(27)
        ' and sFileDlg(28); no file name is passed to ShowWaitingWindow.
        Dim ok As Boolean = False
        Dim files() As String = Nothing

        Try
            Dim eResult As DialogResult
            If bVersionInit Then

                ' Check if all parameters are present
                Dim iParList() As Integer
                Dim iCount As Integer

                Dim dummy As New DummyForm()
                Dim Meldung As New OpenFileDialog()

                iParList = GetParametersForCssConvert()

                For iCount = 0 To iParList.Count - 1
                    If iParList(iCount) > 0 Then
                        If ParamExist(iParList(iCount)) = 0 Then
                            ' The reported number groups list entries by four, five numbers apart.
                            ' Example: iCount 6 gives 29800 + 5*1 + 2 = 29807.
                            Dim sTemp As String = "Parameter " & iParList(iCount) & " doesn't exist. See parameter " & (29800 + 5 * Fix((iCount / 4)) + (iCount Mod 4)).ToString
                            NORROLIXMsgBox("CSS Datalogger File cannot be converted." & vbCrLf & sTemp, vbOKOnly, "CSS Datalogger Converter")
                            Exit Sub
                        End If
                    End If
                Next

                If sCSVFile = "" Then
                    With Meldung
                        .InitialDirectory = sFileDlg(27).sPath
                        .FileName = sFileDlg(27).sFileName
                        .Filter = sLanguage(2050) & " (*.txt)|*.txt|" & _
                                  sLanguage(2061) & " (*.csv)|*.csv"
                        .ShowReadOnly = False
                        .Multiselect = True

                        If InStr(.FileName, ".csv", CompareMethod.Binary) > 0 Then
                            .DefaultExt = "csv"
                            .FilterIndex = 2
                        Else
                            .DefaultExt = "txt"
                            .FilterIndex = 1
                        End If

                        .Title = sLanguage(2055) ' "Convert CSS-Datalogger"
                        ' Set False just before showing, so only one file can be chosen despite
                        ' the earlier setting.
                        .Multiselect = False
                        eResult = .ShowDialog(CMDialog.LoadiniDialog(dummy, .Title))
                        If eResult = Windows.Forms.DialogResult.OK Then
                            CMDialog.SaveiniDialog(dummy)
                            files = .FileNames
                            sFileDlg(27).sPath = GetPath(.FileName)
                            sFileDlg(27).sFileName = GetFilename(.FileName)
                            ok = True
                        Else
                            CMDialog.SaveiniDialog(dummy)
                        End If
                    End With
                Else
                    ' csv-file to be converted is passed
                    sFileDlg(27).sPath = GetPath(sCSVFile)
                    sFileDlg(27).sFileName = GetFilename(sCSVFile)
                    ok = True
                End If

                Dim sLine As String = String.Empty

                If ok Then
                    ok = False
                    'now the rec file
                    Dim dummySave As New DummyForm()
                    Dim MeldungSave As New SaveFileDialog()
                    With MeldungSave
                        .InitialDirectory = sFileDlg(28).sPath
                        .FileName = sFileDlg(28).sFileName
                        .Filter = sLanguage(40) & " (*.rec)|*.rec|" & _
                                  sLanguage(2054) & " (*.recdb)|*.recdb"

                        If GetFileExtension(.FileName) = ".recdb" Then
                            .FilterIndex = 2
                            .DefaultExt = "recdb"
                        Else
                            .DefaultExt = "rec"
                            .FilterIndex = 1
                        End If

                        .Title = sLanguage(2053)
                        .CheckPathExists = False
                        .CheckFileExists = False
                        .OverwritePrompt = False
                        eResult = .ShowDialog(CMDialog.LoadiniDialog(dummySave, .Title))
                        If eResult = Windows.Forms.DialogResult.OK Then
                            CMDialog.SaveiniDialog(dummySave)
                            sFileDlg(28).sPath = GetPath(.FileName)
                            sFileDlg(28).sFileName = GetFilename(.FileName)
                            ok = True
                        Else
                            CMDialog.SaveiniDialog(dummySave)
                        End If
                    End With
                End If
            End If

            'read xxx.csv files to be converted to xxx.rec 
            If ok Then

                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                ShowWaitingWindow(eWaitingRoutine.eConvertCSSDatalogger, sLanguage(2052), _
                                sLanguage(73), eWaitingType.eMsgAndProgBar)
                Cursor.Current = System.Windows.Forms.Cursors.Default

                ' Any nonzero result opens the target, and only when that file exists.
                If sWaiting.wReturnValue <> 0 Then
                    If File.Exists(sFileDlg(28).sPath & sFileDlg(28).sFileName) Then
                        'STS-A-00068
                        'It has been decided not to convert to RECDB directly
                        ShowRecoderDBFile(sFileDlg(28).sPath & sFileDlg(28).sFileName)
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Turns a string starting "YYYY-MM-DD hh:mm:ss" into "#YYYY-MM-DD#,#hh:mm:ss#". Only the
    ''' character positions are used, not the separators. Strings shorter than 20 characters give
    ''' "".
    ''' </summary>
    Private Function GetRecordTimeFromString(inputString As String) As String
        If String.IsNullOrEmpty(inputString) OrElse inputString.Length < 20 Then
            Return String.Empty
        End If

        Return "#" & inputString.Substring(0, 4) & "-" &
               inputString.Substring(5, 2) & "-" &
               inputString.Substring(8, 2) & "#" & "," & "#" &
               inputString.Substring(11, 8) & "#"
    End Function


    ''' <summary>
    ''' Haversine distance in metres on a sphere with the WGS 84 equatorial radius. Example: two
    ''' points one degree of latitude apart give about 111319 m.
    ''' </summary>
    Public Function LatLonDistance(lat1 As Double, lon1 As Double, lat2 As Double, lon2 As Double) As Double
        Dim R As Double = 6378.137 ' Radius of earth in KM
        Dim dLat As Double = lat2 * Math.PI / 180 - lat1 * Math.PI / 180
        Dim dLon As Double = lon2 * Math.PI / 180 - lon1 * Math.PI / 180
        Dim a As Double = Math.Sin(dLat / 2) * Math.Sin(dLat / 2) + Math.Cos(lat1 * Math.PI / 180) * Math.Cos(lat2 * Math.PI / 180) * Math.Sin(dLon / 2) * Math.Sin(dLon / 2)
        Dim c As Double = 2 * Math.Atan2(Math.Sqrt(a), Math.Sqrt(1 - a))
        Dim d As Double = R * c
        Return d * 1000 ' meters
    End Function

    ''' <summary>
    ''' Puts "_" and the number before the name's last dot: "data.rec" with 3 gives "data_3.rec". A
    ''' name with no dot in its last part comes back unchanged.
    ''' </summary>
    Public Function NumberedFileName(ByVal sFileName As String, ByVal lNumber As Integer) As String
        Dim iDot As Integer = InStrRev(sFileName, ".")
        If iDot <= InStrRev(sFileName, "\") Then Return sFileName
        Return sFileName.Substring(0, iDot - 1) & "_" & lNumber & sFileName.Substring(iDot - 1)
    End Function

    ''' <summary>
    ''' Example: "C:\d\a.txt" with SpaceCount 2 and CopyIndex 3 gives "C:\d\a(  3).txt".
    ''' </summary>
    Public Function CreateCopyFileName(sPathFile As String, SpaceCount As Integer, CopyIndex As Integer) As String
        Dim sFilePath As String = IO.Path.GetDirectoryName(sPathFile)
        Dim sFileName As String = IO.Path.GetFileNameWithoutExtension(sPathFile)
        Dim sFileExt As String = IO.Path.GetExtension(sPathFile)
        Return sFilePath & "\" &
               sFileName & "(" &
               Space(SpaceCount) & CopyIndex & ")" &
               sFileExt
    End Function


    ''' <summary>
    ''' Returns the count of spaces for which none of the copies filename(1,2...n) exists.
    ''' Parameters:
    '''   sPathFile  -> full path to file
    '''   iRequiredCount -> Maximal number of tryings to create a copy of the file
    ''' </summary>
    ''' <param name="sPathFile"></param>
    ''' <param name="iRequiredCount"></param>
    ''' <returns></returns>
    Public Function GetIndexForCopyFile(sPathFile As String, iRequiredCount As Integer) As Integer
        Dim sPathOfFileCopied As String = String.Empty
        Dim sFileExtension As String
        Dim sFileIndex As String = ""
        Dim iFileIndex As Integer = 0
        Dim iSpaceCount As Integer = 0
        Dim bIncrementFinished As Boolean = False

        ' Tries 0, 1, 2 and more spaces, and stops at the first count for which none of name(1) to
        ' name(iRequiredCount) exists. Example: if "a(1).txt" exists but no "a( n).txt" does, the
        ' result is 1. With iRequiredCount below 1 the result is 0.
        Do
            For iFileIndex = 1 To iRequiredCount
                sFileIndex = If(iFileIndex > 0, "(" & Space(iSpaceCount) & iFileIndex & ")", String.Empty)
                sPathOfFileCopied = My.Computer.FileSystem.GetFileInfo(sPathFile).DirectoryName
                sFileExtension = My.Computer.FileSystem.GetFileInfo(sPathFile).Extension
                sPathOfFileCopied = sPathOfFileCopied & "\" & System.IO.Path.GetFileNameWithoutExtension(sPathFile) & sFileIndex & sFileExtension

                If System.IO.File.Exists(sPathOfFileCopied) Then
                    Exit For
                End If
            Next iFileIndex

            If iFileIndex = iRequiredCount + 1 Then
                bIncrementFinished = True
            Else
                iSpaceCount += 1
            End If


        Loop While bIncrementFinished = False

        Return iSpaceCount
    End Function

    Public Function BrowseForFolder(ByVal sInitFolder As String, _
                                    ByVal sTitle As String, _
                                    ByVal sErrorTitle As String, _
                                    Optional ByVal checkRootPath As Boolean = True) As String
        Dim sPath As String = String.Empty
        Dim fbdBrowserDlg As New System.Windows.Forms.FolderBrowserDialog
        Dim isValidPath As Boolean

        fbdBrowserDlg.Description = sTitle

        If sInitFolder = "" Then
            fbdBrowserDlg.SelectedPath = sApplicationDataPath
        Else
            fbdBrowserDlg.SelectedPath = sInitFolder
        End If

        Try
            Do While isValidPath = False
                bModalWindowActive = True
                'STS-A-00467 -> STS-A-00472: At the second dialog box call (STS-A-00472) automatic select of the default button
                SendKeys.Send("{TAB}{TAB}{RIGHT}")
                ' The SendKeys keys queued just above are processed once this dialog has focus.
                If fbdBrowserDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    ' A drive root is refused when checkRootPath is True, and the dialog opens
                    ' again. Cancel returns "".
                    If Path.GetPathRoot(fbdBrowserDlg.SelectedPath) = fbdBrowserDlg.SelectedPath And checkRootPath Then
                        'STS-B-00001
                        'The system root path cannot be selected as installation path.
                        NORROLIXMsgBox(sLanguage(1746), vbOKOnly + vbInformation, sErrorTitle)
                        isValidPath = False
                    Else
                        sPath = fbdBrowserDlg.SelectedPath
                        Return sPath
                    End If
                Else
                    sPath = String.Empty
                    Return sPath
                End If
            Loop

        Catch ex As Exception
            sPath = String.Empty
        Finally
            ' Recomputed from the open forms, so it stays True while another modal form is still
            ' open.
            bModalWindowActive = isModalFormsOpened()
        End Try

        Return sPath
    End Function

    ''' <summary>
    ''' Switches both cultures of the current thread to match wLanguageIndex; index 4 and unknown
    ''' values use en-US. Returns the previous CurrentCulture only when something changed, otherwise
    ''' Nothing. The result is meant for RestoreAfterChangeLanguage, which sets both cultures back
    ''' from it.
    ''' </summary>
    Public Function ChangeLanguageForThirdPartyForms() As Globalization.CultureInfo
        Dim strCulture As String
        Select Case wLanguageIndex
            Case 0 'LNG_GERMAN
                strCulture = "de-DE"
            Case 1 'LNG_ENGLISH
                strCulture = "en-US"
            Case 2 'LNG_RUSSIAN
                strCulture = "ru-RU"
            Case 3 'LNG_FRENCH
                strCulture = "fr-FR"
            Case Else 'LNG_ENGLISH is the default
                strCulture = "en-US"
        End Select
        Dim originalCulture As Globalization.CultureInfo
        'Change language if needed
        If Not Threading.Thread.CurrentThread.CurrentCulture.Equals(Globalization.CultureInfo.GetCultureInfo(strCulture)) Then
            ' Only CurrentCulture was compared; the UI culture is not checked or saved separately.
            originalCulture = Threading.Thread.CurrentThread.CurrentCulture
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo(strCulture)
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo(strCulture)
            Return originalCulture
        End If
        Return Nothing 'nothing to return
    End Function

    Public Sub RestoreAfterChangeLanguage(oldCulture As Globalization.CultureInfo)
        If Not oldCulture Is Nothing Then
            Threading.Thread.CurrentThread.CurrentCulture = oldCulture
            Threading.Thread.CurrentThread.CurrentUICulture = oldCulture
        End If
    End Sub

    ''' <summary>
    ''' Adds files to the list of "recent norrolix files" (the list that populates
    ''' the "List of recently used files" appears in "Properties" menu - "Rec~ently used Files").
    ''' </summary>
    ''' <param name="sFileName">Path (not filename) with the file extension (i.e.: ".norrolix") 
    ''' to be added to the list of recent files.</param>
    Public Sub AddToRecentNorrolixFileList(ByVal sFileName As String, Optional ByVal bCheckIfExist As Boolean = False)
        ' Keeps at most 10 entries, newest at the end. A file already listed moves to the end
        ' instead of appearing twice. With bCheckIfExist, a file whose check takes over 200 ms is
        ' not added.
        Dim bCanAddFileToRecentList As Boolean
        If bCheckIfExist Then
            bCanAddFileToRecentList = CheckFileExistAsync(sFileName, 200)
        Else
            'Do not check if file exists on disk
            bCanAddFileToRecentList = True
        End If

        If bCanAddFileToRecentList Then
            If (sRecentNorrolixFiles.Contains(sFileName)) Then
                sRecentNorrolixFiles.Remove(sFileName)
            End If
            sRecentNorrolixFiles.Add(sFileName)

            If sRecentNorrolixFiles.Count > 10 Then
                sRecentNorrolixFiles.RemoveAt(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Strip readonly attribute in case a file to import has readonly attribute.
    ''' </summary>
    ''' <param name="sFileName"></param>
    Public Sub NormalizeFileAttributes(ByVal sFileName As String)
        Dim fileAttr As FileAttributes

        If IO.File.Exists(sFileName) Then
            fileAttr = IO.File.GetAttributes(sFileName)
            If (fileAttr And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                ' Setting Normal replaces all attributes, so hidden, archive and similar flags are
                ' cleared as well.
                IO.File.SetAttributes(sFileName, FileAttributes.Normal)
            End If
        End If
    End Sub
End Module
