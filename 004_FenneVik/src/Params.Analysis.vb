' Reads parameter definition text, provides helpers for scanning text split into CRLF lines, and
' keeps a temporary backup of all parameters that can be offered for saving later. The definition
' readers advance a by-reference line index through an array of file lines and fill the caller's
' dictionaries or the module-level value-description collection. GetProfileString, GetNextLine and
' GetNextString either move a position or consume the front of the string, so repeated calls walk
' through the text. SaveAllParamInTemp writes the backup and records it under the registry values
' "Temp/FileName" and "Temp/ProgLoadErr"; CheckProgLoadErr and DelTempFile read those values later
' and remove the backup. Many routines catch exceptions and show them in a message box instead of
' passing them on.
Option Compare Binary
Option Explicit On
Imports System.Text
Imports System.IO

Partial Module Params
    ''' <summary>
    ''' Finds the first visible row at or after lIndex (never above the top row) whose UserData
    ''' holds a parameter index, and requests that parameter's value if it belongs to list 1. lIndex
    ''' then points past that row, so repeated calls cycle through the visible rows.
    ''' </summary>
    Private Sub UpdateMeasurement(ByRef oGrid As C1.Win.C1FlexGrid.C1FlexGrid, ByRef lIndex As Integer)
        ' The measurement list counts as filled only when the top row is visible and its "Number"
        ' cell is nonzero; otherwise the cursor is reset to 0 and bMeasurementsEmpty is set.
        If oGrid.Rows.Count >= oGrid.Rows.Fixed AndAlso
            oGrid.Rows(oGrid.TopRow).IsVisible AndAlso
            oGrid.Rows(oGrid.TopRow).Item("Number") <> 0 Then
            If lIndex < 0 Then lIndex = 0
            ' An index past the last displayed row wraps to the first non-fixed row. With Fixed =
            ' 1 and BottomRow = 20, an lIndex of 25 becomes 1, and the scan then starts at
            ' Max(TopRow, 1).
            If lIndex > oGrid.BottomRow Then lIndex = oGrid.Rows.Fixed

            ' The loop variable is lIndex itself, so after the loop it holds either the matching
            ' row or Rows.Count if no row matched.
            For lIndex = Math.Max(oGrid.TopRow, lIndex) To oGrid.Rows.Count - 1
                If oGrid.Rows(lIndex).Visible AndAlso Not oGrid.Rows(lIndex).UserData Is Nothing Then Exit For
            Next
            ' When no row matched, lIndex becomes Rows.Count + 1 at the end, which is past
            ' BottomRow, so the next call wraps to the first non-fixed row.
            If lIndex < oGrid.Rows.Count AndAlso Not oGrid.Rows(lIndex).UserData Is Nothing Then
                Dim lParam As Integer
                lParam = CType(oGrid.Rows(lIndex).UserData, Integer)

                If sParams(lParam).wListNumber = 1 Then
                    ' A text field spans consecutive parameter numbers, and each one is read. With
                    ' lNumber 500 and wFieldMaxIndex 3, values 500 to 503 are requested.
                    If sParams(lParam).bParamField And sParams(lParam).bText Then
                        For wIndex As Integer = 0 To sParams(lParam).wFieldMaxIndex
                            GetValue(sParams(lParam).lNumber + wIndex, False)
                        Next
                    Else
                        GetValue(sParams(lParam).lNumber, False)
                    End If
                End If

            End If
            lIndex = lIndex + 1
            bMeasurementsEmpty = False
        Else
            lIndex = 0
            bMeasurementsEmpty = True
        End If
    End Sub
#Region "Analyse Funtions"
    Public Sub GetErrorDefinition(ByRef vParFile() As String, ByRef lParFileIndex As Integer, ByRef psNumbersDict As Dictionary(Of Integer, Integer), ByRef psBitsDict As Dictionary(Of Integer, String()), Optional ByVal bCheckParamExists As Boolean = True)
        Dim lAddressIndex As Integer
        Dim lNumber As Integer
        Dim vBits As String = ""
        Dim sline As String = ""

        Try
            sline = vParFile(lParFileIndex)
            lParFileIndex = lParFileIndex + 1
            If sline <> "" Then
                Dim vDescription() As String = Split(sline, """", , CompareMethod.Binary)
                ' The line needs at least two quotes, and the text after the closing quote must
                ' contain a digit; any other line is consumed without adding anything.
                If UBound(vDescription) >= 2 AndAlso System.Text.RegularExpressions.Regex.IsMatch(vDescription(2), "\d+") Then
                    ' Slots 0 to 13 hold one text per bit index. An index returned outside that
                    ' range throws, and the Catch below reports it.
                    Dim vBitArray(13) As String
                    lAddressIndex = CInt(Val(vDescription(0)))
                    If vDescription(2) <> "" Then
                        ' Drops the first character after the closing quote before trimming. The
                        ' loop that follows depends on the number readers shortening sline on
                        ' every call.
                        sline = RightString(vDescription(2), Len(vDescription(2)) - 1)
                        sline = Trim(sline)
                        Do While sline <> ""
                            ' The flag only selects which number reader consumes the list.
                            If bCheckParamExists Then
                                lNumber = GetNextNumber(sline)
                            Else
                                lNumber = GetNextDecimalNumber(sline)
                            End If
                            If lNumber > 0 Then
                                If psNumbersDict.ContainsKey(lNumber) Then

                                    If bNORROLIXDevelopment Then
                                    End If

                                    ' psBitsDict.Count equals the key the array is added under at
                                    ' the end. A number that appears again is redirected to the
                                    ' newer entry, so the last definition wins.
                                    psNumbersDict(lNumber) = psBitsDict.Count
                                Else
                                    psNumbersDict.Add(lNumber, psBitsDict.Count)
                                End If
                            End If
                        Loop
                        ' Sets a non-empty value only so that the bit-line loop below starts.
                        sline = "End Parameter"
                    End If
                    ' Reads lines until GetIndexAndNameNew returns an empty name. The last element
                    ' of vParFile is never read by this loop.
                    Do While sline <> "" And lParFileIndex < UBound(vParFile)
                        lNumber = GetIndexAndNameNew(vParFile, lParFileIndex, sline)
                        If sline <> "" Then
                            vBitArray(lNumber) = sline
                        End If
                    Loop
                    ' Keys are assigned as the count before adding, so they run 0, 1, 2 and so on,
                    ' matching the values stored in psNumbersDict.
                    psBitsDict.Add(psBitsDict.Count, vBitArray)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Reads three consecutive lines: a list of parameter numbers, a parameter-number line with its
    ''' quotes removed, and comma-separated value/text pairs. It builds an array indexed by value
    ''' and links each listed number to it. For example, 0,Off,1,On,5,Auto gives slot 0 = "Off",
    ''' slot 1 = "On" and slot 5 = "Auto", while slots 2 to 4 stay Nothing.
    ''' </summary>
    Private Sub GetFunctionDefiniton(ByRef vParFile() As String, ByRef lParFileIndex As Integer)
        Dim lIndex As Integer
        Dim lNumber As Integer
        Dim vTiptop() As String
        Dim sParamNummer As String
        Dim sline As String

        Try
            sline = vParFile(lParFileIndex)
            lParFileIndex = lParFileIndex + 1
            If sline <> "" Then
                ReDim vTiptop(0)

                '-- Funktionsbezeichner hinzufügen und tabellarisch anordnen
                sParamNummer = vParFile(lParFileIndex)
                lParFileIndex = lParFileIndex + 1
                sParamNummer = Replace(sParamNummer, """", "")
                Dim sWerte As String = vParFile(lParFileIndex)
                lParFileIndex = lParFileIndex + 1
                sWerte = Replace(sWerte, """", "")
                Dim vWerte = Split(sWerte, ",")
                ' Step 2 walks the pairs. Reading stops at the first non-numeric value or at a
                ' trailing value that has no text after it.
                For lIndex = 0 To UBound(vWerte) Step 2
                    If lIndex < UBound(vWerte) And IsNumeric(vWerte(lIndex)) Then
                        If UBound(vTiptop) < Val(vWerte(lIndex)) Then
                            ' Grows the array only up to the highest value seen so far; lower
                            ' slots keep their earlier entries.
                            ReDim Preserve vTiptop(Val(vWerte(lIndex)))
                        End If
                        vTiptop(CInt(Val(vWerte(lIndex)))) = vWerte(lIndex + 1)
                    Else
                        Exit For
                    End If
                Next
                ' The new array's 1-based position in colParValDescription is the Count passed
                ' below, and it is the index GetParValDescription expects.
                colParValDescription.Add(vTiptop)

                ' This Do...Loop Until runs at least once, and sline is known to be non-empty
                ' here. It relies on GetNextNumber shortening sline.
                Do
                    lNumber = GetNextNumber(sline)
                    SetParamForDescription(lNumber, sParamNummer, colParValDescription.Count)
                Loop Until sline = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns the value-text array at the 1-based position lIndex. For 0, negative or too-large
    ''' indexes it returns a one-element array holding "", so callers always receive an array.
    ''' </summary>
    Public Function GetParValDescription(ByVal lIndex As Integer) As Object
        GetParValDescription = New String() {""}
        If colParValDescription.Count >= lIndex And lIndex > 0 Then
            GetParValDescription = colParValDescription(lIndex)
        End If
    End Function

    ''' <summary>
    ''' Finds sSearch starting at lPosition and returns the trimmed line after the line that
    ''' contains it, leaving lPosition at that line's CRLF. For "[A]" &amp; vbCrLf &amp; "x=1" &amp;
    ''' vbCrLf, the match is at 1, the line starts at 6 and the next CRLF is at 9, so the result is
    ''' "x=1" and lPosition becomes 9. A position of 0 signals that nothing was found.
    ''' </summary>
    Public Function GetProfileString(ByRef sstring As String, ByRef sSearch As String, Optional ByRef lPosition As Integer = 1) As String
        Dim newPosition As Integer

        Try
            GetProfileString = ""
            newPosition = InStr(lPosition, sstring, sSearch, CompareMethod.Binary)
            If newPosition > 0 Then
                lPosition = InStr(newPosition, sstring, vbCrLf, CompareMethod.Binary) + Len(vbCrLf)
                ' When no CRLF follows the match, InStr returns 0 and lPosition becomes exactly
                ' Len(vbCrLf), which fails this test.
                If lPosition > Len(vbCrLf) Then
                    newPosition = InStr(lPosition, sstring, vbCrLf, CompareMethod.Binary)
                    ' A last line without a trailing CRLF runs to the end of the string.
                    If newPosition = 0 Then newPosition = Len(sstring) + 1

                    GetProfileString = Mid(sstring, lPosition, newPosition - lPosition).Trim
                    lPosition = newPosition
                Else
                    lPosition = 0
                End If
            Else
                lPosition = 0
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Returns the text from lPosition up to the next CRLF and moves lPosition past it. For "ab"
    ''' &amp; vbCrLf &amp; "c", successive calls return "ab" (position 5), then "c" (position 6,
    ''' which is Len + 1), then "" with position 0 to signal the end.
    ''' </summary>
    Public Function GetNextLine(ByRef sstring As String, Optional ByRef lPosition As Integer = 1) As String
        Dim newPosition As Integer

        GetNextLine = ""
        Try
            newPosition = InStr(lPosition, sstring, vbCrLf)
            If newPosition = 0 Then
                newPosition = Len(sstring) + 1
                If newPosition > lPosition Then
                    GetNextLine = Mid(sstring, lPosition, newPosition - lPosition)
                    lPosition = newPosition
                Else
                    lPosition = 0
                    GetNextLine = ""
                End If
            Else
                GetNextLine = Mid(sstring, lPosition, newPosition - lPosition)
                lPosition = newPosition + Len(vbCrLf)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Takes the next token from the front of t. A leading number followed by whitespace is
    ''' returned, and only its digits are removed. Any other token is taken up to the next
    ''' whitespace. "  12 Name" returns "12" and leaves " Name"; "12abc x" returns "12abc" and
    ''' leaves " x".
    ''' </summary>
    Public Function GetNextString(ByRef t As String) As String
        GetNextString = ""
        Dim p As String = ""

        Try
            '-- Alle Zahlen vorher überlesen
            p = System.Text.RegularExpressions.Regex.Match(t, "^(\t|\s)*\d+\s").Value
            If String.IsNullOrEmpty(p) Then
                p = System.Text.RegularExpressions.Regex.Match(t, "^(\t|\s)*\S*").Value
                t = System.Text.RegularExpressions.Regex.Replace(t, "^(\t|\s)*\S*", "")
            Else
                '--Die Zahl löschen
                t = System.Text.RegularExpressions.Regex.Replace(t, "^(\t|\s)*\d+", "")
            End If

            GetNextString = p.Trim
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Converts all-uppercase names to capitalised words and drops underscores. A leading LMG, SYG
    ''' or PID part is kept as it is, so "PID_MAX_SPEED" becomes "PIDMaxSpeed" and "MOTOR" becomes
    ''' "Motor". Names with any lowercase letters are returned unchanged.
    ''' </summary>
    Public Function GetNameCapitalization(ByRef sOriginalName As String) As String
        GetNameCapitalization = ""
        Try
            ' InStr returns a position, and any nonzero value counts as True here.
            If InStr(sOriginalName, "_") Then
                '-- Heben einzelne Worte hervor getrennt durch  _, in Großbuchstaben geschribene Wörter, die keine Einheit sind werden anders behandelt
                If sOriginalName = UCase(sOriginalName) Then
                    Dim vNames As Object = Split(sOriginalName, "_")
                    GetNameCapitalization = ""
                    ' Split returns a zero-based array, so this is the first part of the name.
                    Dim lIndex As Short = LBound(vNames)
                    If vNames(lIndex) = "LMG" Or vNames(lIndex) = "SYG" Or vNames(lIndex) = "PID" Then
                        GetNameCapitalization = vNames(lIndex)
                        lIndex = lIndex + 1
                    End If
                    For lIndex = lIndex To UBound(vNames)
                        GetNameCapitalization = GetNameCapitalization & UCase(LeftString(vNames(lIndex), 1)) & LCase(RightString(vNames(lIndex), Len(vNames(lIndex)) - 1))
                    Next
                Else
                    GetNameCapitalization = sOriginalName
                End If
            Else
                If sOriginalName = UCase(sOriginalName) Then
                    GetNameCapitalization = UCase(LeftString(sOriginalName, 1)) & LCase(RightString(sOriginalName, Len(sOriginalName) - 1))
                Else
                    GetNameCapitalization = sOriginalName
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Looks up the text under the key "c" plus the number and prefixes the number right-aligned in
    ''' five characters. For example, 42 gives "   42: " plus the text. Right$ keeps only the last
    ''' five characters, so longer numbers are cut.
    ''' </summary>
    Public Function GetConfigError(lConfigErrorNo As Integer) As String
        If IsInCollection(colConfigError, "c" & CStr(lConfigErrorNo)) Then
            GetConfigError = colConfigError.Item("c" & CStr(lConfigErrorNo))
        Else
            GetConfigError = "Unknown Configuration Error"
        End If

        GetConfigError = Right$(Space(5) & CStr(lConfigErrorNo), 5) & ": " & GetConfigError
    End Function
    ''' <summary>
    ''' Passes the key code and the Shift and Control states of the key event to the ValueStepChange
    ''' overload that takes them.
    ''' </summary>
    Public Function ValueStepChange(ByVal fValue As Double, ByVal lNumber As Integer, e As KeyEventArgs) As Double
        Return ValueStepChange(fValue, lNumber, e.KeyCode, e.Shift, e.Control)
    End Function
    ''' <summary>
    ''' Returns True only if every number in the list chosen by the hardware type exists. A missing
    ''' number jumps past the assignment to True, and an exception also leaves the result False.
    ''' </summary>
    Public Function CheckTheseusParams() As Boolean
        Dim vParam As Object
        CheckTheseusParams = False
        Try

            Dim lParamsTheseus = { _
        2051,
        2200,
        2201,
        2203,
        2141,
        3800,
        3801,
        3802,
        3812,
        2741,
        2742,
        2751,
        2752,
        2753,
        2754,
        2001,
        2011,
        3831,
        2651,
        4500,
        4501,
        3901,
        3951,
        2464,
        2465,
        2101,
        2111,
        2121,
        2131,
        2131,
        401,
        2412,
        2413
    }
            Dim lParamsTheseusHmi = { _
           12051,
           12208,
           12209,
           10751,
           12203,
           12147,
           12850,
           12681,
           12851,
           12604,
           12802,
           12803,
           12804,
           12805,
           12806,
           12807,
           12808,
           12809,
           12810,
           12811,
           12812,
           12813,
           12814,
           12815,
           12816,
           12817,
           12818,
           12819,
           12831,
           12832,
           12833,
           12834,
           12001,
           12011,
           3832,
           12471,
           2431,
           2432,
           13901,
           13951,
           12464,
           12465,
           10321,
           10322,
           10330,
           12107,
           12127,
           401,
           2412,
           2413,
           10001
        }
            If sVersion.lHardwareTyp = 4002 Then
                For Each vParam In lParamsTheseusHmi
                    ' For this hardware type, numbers 12802 to 12819 and 12831 to 12834 may be
                    ' missing; only a missing number outside both ranges fails the check.
                    If Not NumberExist(CInt(vParam), 7S) And (vParam > 12819 Or vParam < 12802) And (vParam < 12831 Or vParam > 12834) Then GoTo LabelNoTheseus
                Next
            Else
                For Each vParam In lParamsTheseus
                    If Not NumberExist(CInt(vParam), 7S) Then GoTo LabelNoTheseus
                Next
            End If
            CheckTheseusParams = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
LabelNoTheseus:
    End Function

    ''' <summary>
    ''' Saves all parameters to a new temporary file and records its name and a pending flag in the
    ''' registry, for CheckProgLoadErr to find later.
    ''' </summary>
    Public Sub SaveAllParamInTemp()
        Dim sFileName = ""
        Dim sPath = ""

        Try
            If sProperties.bBootloader Then  ' da sonst Flag mit 0 als Abbruch gesetzt wird
                Exit Sub
            End If

            OpenFormsStatusChange(eCommStatus.eSpareParameter, 0, 0)
            sPath = System.IO.Path.GetTempPath
            ' The buffer holds 260 NUL characters for the name written by GetTempFileName; the
            ' line below cuts it at the first NUL.
            sFileName = New String(Chr(0), 260)
            GetTempFileName(sPath, "FenneVik", 0, sFileName)
            ' Find and remove null string termination:
            sFileName = LeftString(sFileName, InStr(1, sFileName, vbNullChar) - 1)
            ' An empty name means no file name was obtained, so nothing is saved or recorded.
            If (sFileName = "") Then
                Exit Sub
            End If
            Dim bRes As Boolean = SaveParamsInFile(sFileName, True, eSaveModes.eSaveAll, True)
            ' The registry is updated only when the save reports success and the file exists, so
            ' the flag never points at a missing backup.
            If File.Exists(sFileName) And bRes Then
                SetRegistry("Temp", "FileName", sFileName)
                SetRegistry("Temp", "ProgLoadErr", True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            GlobalErrorHandler()
        End Try
    End Sub
    ''' <summary>
    ''' If a backup is pending, asks the user whether to keep it. On yes, the user picks a
    ''' destination, and the backup is written there as plain text or as a coded .hzc file. Unless
    ''' the dialog is cancelled, the backup file and flag are then removed. When no backup exists,
    ''' only sText1 is shown, and only if bMsgWithoutFile is set.
    ''' </summary>
    Public Sub CheckProgLoadErr(ByVal sCaption As String, Optional ByVal sText1 As String = "", Optional ByVal sText2 As String = "", Optional ByVal bMsgWithoutFile As Boolean = False)
        Dim bProgLoadErr As Boolean
        Dim sFileName As String = ""
        Dim sDestFileName As String = ""
        Dim sSaveString As StringBuilder
        Dim sParamString As String = ""
        Dim sCheckSum As String = ""

        Try
            bProgLoadErr = GetRegistry("Temp", "ProgLoadErr", CObj(False))
            If bProgLoadErr Then
                sFileName = CType(GetRegistry("Temp", "FileName", CObj("")), String)
                If File.Exists(sFileName) Then
                    If NORROLIXMsgBox(sText1 & vbCrLf & sText2 & vbCrLf & vbCrLf & sLanguage(1043), vbYesNo + vbExclamation, sCaption, -1) = vbYes Then
                        Dim frasync As New DummyForm

                        Dim Cm As New SaveFileDialog
                        With Cm
                            .FileName = sFileDlg(eFileDialogModes.eNorrolixFile).sFileName
                            .InitialDirectory = sFileDlg(eFileDialogModes.eNorrolixFile).sPath
                            .Filter = sLanguage(87) & " (*.norrolix)|*.norrolix|" & sLanguage(399) & " (*.hzc)|*.hzc"
                            ' The preselected filter follows the extension of the last file name
                            ' used.
                            If InStr(LCase(.FileName), ".hzc") Then
                                .FilterIndex = 2
                                .DefaultExt = "hzc"
                            Else
                                .FilterIndex = 1
                                .DefaultExt = "norrolix"
                            End If
                            .CheckFileExists = False
                            .CheckPathExists = True
                            .Title = sLanguage(88)

                            If .ShowDialog(CMDialog.LoadiniDialog(frasync, .Title)) = Windows.Forms.DialogResult.OK Then
                                CMDialog.SaveiniDialog(frasync)
                                ' The extension of the chosen file, not the filter, decides the
                                ' format and sets the module-level blnParamsCoded.
                                If InStr(LCase(.FileName), ".hzc") Then
                                    blnParamsCoded = True
                                Else
                                    blnParamsCoded = False
                                End If

                                sDestFileName = .FileName
                            Else
                                CMDialog.SaveiniDialog(frasync)
                                ' Cancelling returns before the cleanup, so the temporary file and
                                ' flag remain and the offer is made again on the next call.
                                Exit Sub
                            End If
                        End With
                        If LoadParamsToString(sFileName, sParamString, Nothing) Then
                            sSaveString = New StringBuilder
                            sSaveString.AppendLine("#" & vbCrLf & "# " & sDestFileName & "   " & Format(Today, "long date") & "  " & Format(TimeOfDay, "long time") & vbCrLf & "#" & vbCrLf)
                            sSaveString.AppendLine(sParamString)
                            If blnParamsCoded Then
                                sCheckSum = sSaveString.ToString
                                Dim lCodeBufferByte As Integer = LenB(sCheckSum)
                                ' This byte count from the system default encoding replaces the
                                ' value from the line above, and it sizes the buffer.
                                lCodeBufferByte = System.Text.UnicodeEncoding.Default.GetBytes(sCheckSum).Length
                                Dim lCheckSum As Integer
                                Dim bCodeBuffer(lCodeBufferByte) As Byte
                                PutText(StringToBytes(sCheckSum, 0), bCodeBuffer, lCodeBufferByte)
                                lCheckSum = CalculateHashCode(bCodeBuffer, lCodeBufferByte, 0)
                                ' Keeps the low 16 bits of a non-negative checksum. For example,
                                ' &H12345 - 1 * &H10000 = &H2345.
                                lCheckSum = lCheckSum - Int(lCheckSum / &H10000) * &H10000

                                ' Adds six bytes, then shifts the content up by six. The loop runs
                                ' from the end downwards so that no byte is overwritten before it
                                ' is copied.
                                ReDim Preserve bCodeBuffer(lCodeBufferByte + 5)
                                '-- Die letzten Bytes (Platz für Header machen)
                                For lIndex As Integer = bCodeBuffer.Length - 1 To 6 Step -1
                                    bCodeBuffer(lIndex) = bCodeBuffer(lIndex - 6)
                                Next
                                '-- 1. und 2. Byte: Pufferlänge low/high
                                bCodeBuffer(0) = GetLow(lCodeBufferByte Mod &H10000)
                                bCodeBuffer(1) = GetHigh(lCodeBufferByte Mod &H10000)
                                '-- 3. und 4. Byte: Pufferlänge low/high
                                bCodeBuffer(2) = GetLow(lCodeBufferByte \ &H10000)
                                bCodeBuffer(3) = GetHigh(lCodeBufferByte \ &H10000)
                                '-- 5. und 6. Byte: Prüfsumme
                                bCodeBuffer(4) = GetLow(lCheckSum)
                                bCodeBuffer(5) = GetHigh(lCheckSum)

                                ' Any existing destination file is removed first, and
                                ' WriteAllBytes with False then creates the file anew.
                                If File.Exists(sDestFileName) Then Kill(sDestFileName)
                                My.Computer.FileSystem.WriteAllBytes(sDestFileName, bCodeBuffer, False)
                            Else
                                ' UnicodeEncoding.Default is the inherited Encoding.Default, so
                                ' the plain-text file is written in the system's default code
                                ' page, not UTF-16.
                                Using outpuFile As New StreamWriter(sDestFileName, False, System.Text.UnicodeEncoding.Default)
                                    outpuFile.Write(sSaveString.ToString)
                                    outpuFile.Close()
                                End Using
                            End If

                            AddToRecentNorrolixFileList(sDestFileName, False)
                        End If
                    End If
                    ' Reached after either answer, and also when LoadParamsToString fails, so the
                    ' backup is offered only once.
                    Kill(sFileName)
                    DelRegistryValue("Temp", "ProgLoadErr")
                    Exit Sub
                End If
            End If
            If bMsgWithoutFile Then
                NORROLIXMsgBox(sText1, vbExclamation + vbOKOnly, sCaption, -1)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Deletes the recorded backup file and its registry flag if the file exists. It always clears
    ''' the module-level bProgLoadErr but leaves the "FileName" registry value in place.
    ''' </summary>
    Public Sub DelTempFile()
        Dim sFileName As String = ""
        Try
            sFileName = CType(GetRegistry("Temp", "FileName", ""), String)
            If File.Exists(sFileName) Then
                Kill(sFileName)
                DelRegistryValue("Temp", "ProgLoadErr")
            End If
            bProgLoadErr = False
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
End Module
