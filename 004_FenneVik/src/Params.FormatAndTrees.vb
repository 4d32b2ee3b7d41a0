' Builds the text and number formats and the two tree views of the parametrizing window, and picks
' a data file and refreshes measurement grids for it. Text parameters are stored as runs of
' numeric fields, and GetParamTextFormat turns them back into characters: one per field, or two
' per field in word mode, filtered by Parameters.IsCharForTextParameterValid. GetParametrizingTree
' fills tree 0 from the shared problem, config, curve and map tables. GetCustomerTree fills tree 1
' from the subfolders of sCustomerParamPath and the bracketed sections of their .cfg files. Both
' builders key nodes by backslash-joined paths, add numeric suffixes to duplicate keys, and tag
' leaf nodes with "curve ", "map " or "sensor " followed by an index.
Imports C1.Win.C1FlexGrid
Imports HwParameters
Imports System.IO
Imports HwParameters.ParameterData
Partial Module Params

    ''' <summary>
    ''' Rebuilds the string of a text parameter whose characters are spread over consecutive entries
    ''' starting at lIndex. Only the head entry of a field group qualifies, meaning its lNumber
    ''' equals lFieldRefNumber. Any other entry, a non-text one, or an index past the end returns an
    ''' empty string. Values come from sParams itself, or from oParamValue when it is given, indexed
    ''' from 0 per field instead of from lIndex.
    ''' </summary>
    Public Function GetParamTextFormat(ByVal lIndex As Integer, Optional ByVal oParamValue() As Double = Nothing) As String
        '################### Declarations ########################
        Dim wFieldIndex As Integer
        Dim sReturnString As String = String.Empty
        ' Holds the raw numeric value of one field, which is turned into a character code below.
        Dim wTextLen As Double
        Dim cTextChar As Char
        '################### Declarations ########################

        '**** Zeichenkette formatieren
        If (lIndex > UBound(sParams)) Then
            Return String.Empty
        End If
        With sParams(lIndex)
            If (.bText And .bParamField And (.lNumber = .lFieldRefNumber)) Then
                '**** Array aufstellen
                For wFieldIndex = 0 To .wFieldMaxIndex
                    If (oParamValue Is Nothing) Then
                        ' Field wFieldIndex of the group lives wFieldIndex entries after the head,
                        ' so a group with wFieldMaxIndex 3 reads entries lIndex to lIndex + 3.
                        wTextLen = sParams(lIndex + wFieldIndex).fValue
                    Else
                        wTextLen = oParamValue(wFieldIndex)
                    End If
                    ' In word mode one field packs two characters: the part from GetHigh is
                    ' appended first, then the part from GetLow.
                    If .bWordOrByte Then
                        cTextChar = Chr(GetHigh(CInt(wTextLen)))
                        ' Characters that fail the check are dropped rather than replaced, so the
                        ' result can be shorter than the number of characters the fields hold.
                        If Parameters.IsCharForTextParameterValid(cTextChar) Then
                            sReturnString = sReturnString & cTextChar
                        End If
                        cTextChar = Chr(GetLow(CInt(wTextLen)))
                    Else
                        ' In byte mode a field holds one character code directly, e.g. a value of
                        ' 65 yields "A".
                        cTextChar = Chr(CInt(wTextLen))
                    End If
                    If Parameters.IsCharForTextParameterValid(cTextChar) Then
                        sReturnString = sReturnString & cTextChar.ToString
                    End If
                Next wFieldIndex
                ' Trim removes leading and trailing spaces, so space padding in unused fields does
                ' not reach the caller.
                Return sReturnString.Trim()
            Else
                Return String.Empty
            End If
        End With
    End Function
    ''' <summary>
    ''' Tells whether a typed number would decode into allowed text characters, using the same
    ''' high/low or single-code split as GetParamTextFormat. Input that does not parse as an Integer
    ''' returns False, because bReturn is then never set.
    ''' </summary>
    Public Function IsCharsInValueValid(inputString As String, bWordOrbyte As Boolean) As Boolean
        Dim bReturn As Boolean
        Dim lValue As Integer = 0
        Dim wTextLen As Integer
        Dim cTextChar As Char
        If Integer.TryParse(inputString, lValue) Then
            If bWordOrbyte Then
                cTextChar = Chr(GetHigh(lValue))
                ' The high character is checked first, and a failure stops there; the low
                ' character is only examined when the high one passes, so both must pass for True.
                If Not Parameters.IsCharForTextParameterValid(cTextChar) Then
                    bReturn = False
                Else
                    cTextChar = Chr(GetLow(lValue))
                    bReturn = Parameters.IsCharForTextParameterValid(cTextChar)
                End If
            Else
                wTextLen = lValue
                cTextChar = Chr(wTextLen)
                bReturn = Parameters.IsCharForTextParameterValid(cTextChar)
            End If
        Else
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Returns 10 raised to the number of decimals for the three listed formats, e.g. "0.00" gives
    ''' 100. Any other text, including an empty string or "0", yields 1.
    ''' </summary>
    Public Function GetFormatFactor(ByVal sFormat As String) As Double

        '################### Declarations ########################
        Dim dValue As Double
        '################### Declarations ########################

        Try
            Select Case sFormat
                Case "0.0"
                    dValue = 10
                Case "0.00"
                    dValue = 100
                Case "0.000"
                    dValue = 1000
                Case Else
                    dValue = 1
            End Select
            Return dValue
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Formats a value in decimal hours as hh:mm, or hh:mm:ss when seconds are requested. Whole
    ''' hours are taken off first, then the remainder is scaled by 60 twice. Each step truncates
    ''' with Int, so minutes and seconds are never rounded up. For example 2.75 gives hour 2, 0.75 *
    ''' 60 = 45 minutes and 0 seconds, so "02:45" or "02:45:00".
    ''' </summary>
    Public Function GetTimeFormat(ByVal fValue As Double, Optional ByVal bWithSeconds As Boolean = False) As String

        '################### Declarations ########################
        Dim wHour As Integer
        Dim wMin As Integer
        Dim wSek As Integer
        Dim sTime As String = ""
        '################### Declarations ########################

        Try
            wHour = Int(fValue)
            fValue = (fValue - wHour) * 60
            wMin = Int(fValue)
            fValue = (fValue - wMin) * 60
            wSek = Int(fValue)

            ' The backslash makes the colon a literal in the format. "00" pads to two digits but
            ' does not cap, so 125 hours print as "125".
            sTime = Format(wHour, "00") & Format(wMin, "\:00")
            If bWithSeconds Then
                sTime = sTime & Format(wSek, "\:00")
            End If

            Return sTime
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds tree 0 of the parametrizing form from the shared tables when bParamTree is set;
    ''' otherwise the tree is only cleared. Each named problem contributes one node per named
    ''' config, keyed "problem\config" and tagged with the config's index. Under each config go
    ''' nodes for its curves and maps and, when a monitor matches, a sensor entry.
    ''' </summary>
    Public Sub GetParametrizingTree()

        '################### Declarations ########################
        Dim wIndex As Short
        Dim wProblemIndex As Short
        Dim wConfigIndex As Short
        Dim wCurveIndex As Short
        Dim wMapIndex As Short
        Dim oNode As TreeNode
        Dim sRootKey As String = ""
        Dim sNewKey As String = ""
        '################### Declarations ########################

        Try
            ' Window updates are suspended while nodes are added one by one. The Finally block
            ' releases the lock with 0 even after an exception has been shown.
            LockWindowUpdate(gfrmParametrizing.Handle.ToInt32)

            ' Clears the shared sListBuffer, which nothing else in this routine writes.
            sListBuffer = ""

            With gfrmParametrizing.treeParametrizing(0)
                .Nodes.Clear()
                If bParamTree Then

                    ' Problem slots start at 1, so slot 0 of sProblem is never shown.
                    For wProblemIndex = 1 To wMaxProblemCount
                        If sProblem(wProblemIndex).sName <> "" Then

                            For wConfigIndex = 0 To (sProblem(wProblemIndex).wMaxConfigCount - 1)
                                If sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).sName <> "" Then
                                    '**** Eintrag in der Baumansicht
                                    sRootKey = sProblem(wProblemIndex).sName & "\" & sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).sName
                                    ' A config whose key already exists, e.g. one listed twice
                                    ' under the same problem, is skipped together with its curves,
                                    ' maps and sensor node.
                                    If Not NodeExist(gfrmParametrizing.treeParametrizing(0), sRootKey) Then
                                        oNode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(0), sRootKey, CShort(11), , 5, 6, 2, 10)
                                        ' The config node's tag is the bare sConfig index, without
                                        ' the kind prefix the child nodes carry.
                                        oNode.Tag = CStr(sProblem(wProblemIndex).wConfigField(wConfigIndex))

                                        If sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wMaxCurveCount > 0 Then

                                            '**** Kurve für die Parametrierung
                                            For wCurveIndex = 0 To (sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wMaxCurveCount - 1)
                                                sNewKey = sRootKey & "\" & sCurve(sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wCurveField(wCurveIndex)).sName
                                                ' Curve names repeated within one config get numeric
                                                ' suffixes: the second "Speed" becomes "Speed_1",
                                                ' the third "Speed_2".
                                                wIndex = 0
                                                Do While NodeExist(gfrmParametrizing.treeParametrizing(0), sNewKey)
                                                    wIndex = wIndex + 1
                                                    sNewKey = sRootKey & "\" & sCurve(sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wCurveField(wCurveIndex)).sName & "_" & CStr(wIndex)
                                                Loop
                                                oNode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(0), sNewKey, CShort(11), , , , 3, 11)
                                                oNode.Tag = "curve " & CStr(sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wCurveField(wCurveIndex))
                                            Next wCurveIndex
                                        End If

                                        If sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wMaxMapCount > 0 Then

                                            '**** Kennfeld für die Parametrierung
                                            For wMapIndex = 0 To (sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wMaxMapCount - 1)
                                                sNewKey = sRootKey & "\" & sMap(sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wMapField(wMapIndex)).sName
                                                ' A map name that collides with an existing node,
                                                ' such as a curve of the same name, becomes
                                                ' "name_map", then "name_map1", "name_map2" and so
                                                ' on.
                                                If NodeExist(gfrmParametrizing.treeParametrizing(0), sNewKey) Then
                                                    sNewKey = sRootKey & "\" & sMap(sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wMapField(wMapIndex)).sName & "_map"
                                                End If
                                                wIndex = 0
                                                Do While NodeExist(gfrmParametrizing.treeParametrizing(0), sNewKey)
                                                    wIndex = wIndex + 1
                                                    sNewKey = sRootKey & "\" & sMap(sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wMapField(wMapIndex)).sName & "_map" & CStr(wIndex)
                                                Loop

                                                oNode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(0), sNewKey, CShort(11), , , , 4, 10)
                                                oNode.Tag = "map " & CStr(sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wMapField(wMapIndex))
                                            Next
                                        End If

                                        If oSensorMonitorNumber IsNot Nothing Then
                                            ' Finds the first monitor entry whose category equals
                                            ' the config's wConfigRefCode. FindIndex returns -1
                                            ' when none matches, and then no sensor node is added.
                                            Dim nIndex = Array.FindIndex(oSensorMonitorNumber.SensorMonitorsInfo,
                                                Function(Monitoring) Monitoring.lCategoryOfMonitoring = CInt(sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).wConfigRefCode))
                                            If nIndex > -1 Then
                                                ' The sensor node's key is the config key followed
                                                ' by the config name again, e.g. "P\C\C".
                                                sNewKey = sRootKey & "\" & sConfig(sProblem(wProblemIndex).wConfigField(wConfigIndex)).sName

                                                oNode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(0), sNewKey, CShort(11), , , , 17, 18)
                                                ' The tag holds the monitor's category, which here
                                                ' equals wConfigRefCode because of the FindIndex
                                                ' match.
                                                oNode.Tag = "sensor " & CStr(oSensorMonitorNumber(nIndex).lCategoryOfMonitoring)
                                            End If
                                        End If
                                    End If

                                End If
                            Next wConfigIndex
                        End If
                    Next wProblemIndex
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            LockWindowUpdate(0)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds tree 1 from the subfolders of sCustomerParamPath, but only while parametrizing is
    ''' active and a path is set. With bNewLoad False the tree is not cleared first, and the
    ''' NodeExist checks keep existing file and folder nodes from being added again. Each subfolder
    ''' gets links via AddLinktoFile. It then gets either one node per .cfg file, with children read
    ''' from the file's sections, or a plain folder node when it has no .cfg files.
    ''' </summary>
    Public Sub GetCustomerTree(Optional bNewLoad As Boolean = True)
        '################### Declarations ########################
        Try
            Dim wIndex As Short
            Dim wFileIndex As Short
            Dim wCurveIndex As Short
            Dim wSuffixIndex As Short

            Dim oNode As TreeNode
            Dim sDataList As String = ""
            ' Declared locally, so it shadows the shared sListBuffer that GetParametrizingTree
            ' clears; the shared one is left untouched here.
            Dim sListBuffer As String = ""
            Dim sRootTree As String = ""
            Dim sNewTree As String = ""
            Dim sFileName As String = ""
            Dim dirRoot As DirectoryInfo
            Dim dirCustomer() As DirectoryInfo
            Dim nFile As Short
            Dim FileList() As FileInfo = Nothing

            '################### Declarations ########################
            If bParametrizingActive And sCustomerParamPath <> "" Then
                If bNewLoad Then
                    gfrmParametrizing.CustomerTreeClear()
                End If
                If Directory.Exists(sCustomerParamPath) Then
                    dirRoot = New DirectoryInfo($"{sCustomerParamPath}\")
                    dirRoot.Refresh()
                    dirCustomer = dirRoot.GetDirectories

                    For wIndex = 0 To dirCustomer.Length - 1
                        'Command:
                        AddLinktoFile(dirCustomer(wIndex), "norrolix", 13, 15)
                        'Curve:
                        AddLinktoFile(dirCustomer(wIndex), "crv", 14, 16)
                        Try
                            ' A folder that cannot be listed is handled like one with no .cfg
                            ' files and falls through to the plain folder node below.
                            FileList = dirCustomer(wIndex).GetFiles("*.cfg")
                        Catch ex As Exception
                            FileList = Nothing
                        End Try
                        If FileList IsNot Nothing AndAlso FileList.Length > 0 Then
                            For wFileIndex = 0 To FileList.Length - 1
                                ' sListBuffer keeps the extension ("folder\file.cfg"). It is the
                                ' key checked by NodeExist and the parent path for curve, map and
                                ' sensor nodes. sFileName drops the extension and is what
                                ' AddNodeAutoKey receives, together with "cfg".
                                sListBuffer = $"{FileList(wFileIndex).Directory.Name}\{System.IO.Path.GetFileName(FileList(wFileIndex).Name)}"
                                sFileName = $"{FileList(wFileIndex).Directory.Name}\{System.IO.Path.GetFileNameWithoutExtension(FileList(wFileIndex).Name)}"
                                If Not NodeExist(gfrmParametrizing.treeParametrizing(1), sListBuffer) Then
                                    oNode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(1), sFileName, CShort(11), , 5, 6, 2, 9, True, "cfg")
                                    ' The parent created for the folder part is tagged "Common",
                                    ' the same tag the plain folder nodes get.
                                    If oNode.Parent IsNot Nothing Then
                                        oNode.Parent.Tag = "Common"
                                    End If

                                    ' Each file gets its own free file number, closed in the
                                    ' Finally block even when reading fails. Read errors are
                                    ' swallowed, so one bad file does not stop the loop over the
                                    ' others.
                                    nFile = FreeFile()

                                    Try

                                        FileOpen(nFile, $"{FileList(wFileIndex).Directory.FullName}\{FileList(wFileIndex).Name}", OpenMode.Input, OpenAccess.Read)

                                        Do While Not EOF(nFile)
                                            sDataList = LineInput(nFile)

                                            If Not (String.IsNullOrEmpty(sDataList)) Then
                                                ' Only lines beginning with "[" are parsed; all
                                                ' other lines, including blank ones, are ignored.
                                                If sDataList.First() = "[" Then

                                                    sRootTree = sDataList
                                                    ' The first five characters are cut off, and the
                                                    ' rest is read as a hardware type token, a section
                                                    ' name token and a list of indices. Sections for a
                                                    ' hardware type other than sVersion.lHardwareTyp are
                                                    ' skipped.
                                                    sDataList = RightString(sDataList, Len(sDataList) - 5)

                                                    If sVersion.lHardwareTyp = Val(GetNextString(sDataList)) Then
                                                        '**** Name einlesen
                                                        sRootTree = GetNextString(sDataList)
                                                        ' Drops the final character of the line before the
                                                        ' indices are read.
                                                        sDataList = LeftString(sDataList, Len(sDataList) - 1)
                                                        If sRootTree = "Curves" And wMaxCurveCount > 0 Then

                                                            ' sDataList changes only through GetNextNumber, so
                                                            ' the loop runs until that call has consumed the
                                                            ' whole index list.
                                                            Do While sDataList <> ""

                                                                wCurveIndex = GetNextNumber(sDataList)

                                                                ' Indices past the end of sCurve, or pointing at
                                                                ' unnamed curves, are skipped. Curve nodes sit
                                                                ' directly under the file key, with the same _1, _2
                                                                ' suffixes for repeats.
                                                                If wCurveIndex <= UBound(sCurve) Then
                                                                    If sCurve(wCurveIndex).sName <> "" Then

                                                                        sNewTree = sListBuffer & "\" & sCurve(wCurveIndex).sName
                                                                        wSuffixIndex = 0
                                                                        Do While NodeExist(gfrmParametrizing.treeParametrizing(1), sNewTree)
                                                                            wSuffixIndex = wSuffixIndex + 1
                                                                            sNewTree = sListBuffer & "\" & sCurve(wCurveIndex).sName & "_" & CStr(wSuffixIndex)
                                                                        Loop

                                                                        oNode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(1), sNewTree, CShort(11), , , , 3, 11)
                                                                        ' Str puts a leading space before non-negative
                                                                        ' numbers, so index 3 yields the tag "curve  3" with
                                                                        ' two spaces.
                                                                        oNode.Tag = "curve " & Str(wCurveIndex)
                                                                    End If
                                                                End If
                                                            Loop

                                                        ElseIf sRootTree = "Maps" And wMaxMapCount > 0 Then
                                                            Do While sDataList <> ""

                                                                ' Map indices reuse wCurveIndex and follow the same
                                                                ' rules as curves, bounded by sMap.
                                                                wCurveIndex = GetNextNumber(sDataList)

                                                                If wCurveIndex <= UBound(sMap) Then
                                                                    If sMap(wCurveIndex).sName <> "" Then

                                                                        sNewTree = sListBuffer & "\" & sMap(wCurveIndex).sName
                                                                        wSuffixIndex = 0
                                                                        Do While NodeExist(gfrmParametrizing.treeParametrizing(1), sNewTree)
                                                                            wSuffixIndex = wSuffixIndex + 1
                                                                            sNewTree = sListBuffer & "\" & sMap(wCurveIndex).sName & "_" & CStr(wSuffixIndex)
                                                                        Loop

                                                                        oNode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(1), sNewTree, CShort(11), , , , 4, 12)
                                                                        oNode.Tag = "map " & Str(wCurveIndex)
                                                                    End If
                                                                End If
                                                            Loop
                                                        Else
                                                            ' A Sensors section lists monitoring categories, and
                                                            ' a category with no matching monitor entry is
                                                            ' skipped. The node is named after the sConfig entry
                                                            ' at the category number, so the category also
                                                            ' serves as a config index.
                                                            If sRootTree = "Sensors" And oSensorMonitorNumber IsNot Nothing Then


                                                                Do While sDataList <> ""

                                                                    wCurveIndex = GetNextNumber(sDataList)

                                                                    Dim rc = Array.FindIndex(oSensorMonitorNumber.SensorMonitorsInfo,
                                                                        Function(Monitoring) Monitoring.lCategoryOfMonitoring = CInt(wCurveIndex))
                                                                    If rc > -1 Then


                                                                        sNewTree = sListBuffer & "\" & sConfig(oSensorMonitorNumber(rc).lCategoryOfMonitoring).sName
                                                                        wSuffixIndex = 0
                                                                        Do While NodeExist(gfrmParametrizing.treeParametrizing(1), sNewTree)
                                                                            wSuffixIndex = wSuffixIndex + 1
                                                                            sNewTree = sListBuffer & "\" & sConfig(oSensorMonitorNumber(rc).lCategoryOfMonitoring).sName & "_" & CStr(wSuffixIndex)
                                                                        Loop

                                                                        oNode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(1), sNewTree, CShort(11), , , , 17, 18)
                                                                        oNode.Tag = "sensor " & CStr(oSensorMonitorNumber(rc).lCategoryOfMonitoring)
                                                                    End If
                                                                Loop
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Loop
                                    Catch ex As Exception

                                    Finally
                                        FileClose(nFile)
                                    End Try

                                End If

                            Next
                        Else
                            ' Folders without .cfg files appear as plain nodes unless they are
                            ' hidden, system or encrypted; a folder whose listing failed also
                            ' lands here.
                            If (dirCustomer(wIndex).Attributes And (FileAttributes.Hidden Or FileAttributes.System Or FileAttributes.Encrypted)) = 0 Then
                                sListBuffer = dirCustomer(wIndex).Name
                                If Not NodeExist(gfrmParametrizing.treeParametrizing(1), sListBuffer) Then
                                    oNode = AddNodeAutoKey(gfrmParametrizing.treeParametrizing(1), sListBuffer, CShort(11), , 5, 6, 2, 9)
                                    oNode.Tag = "Common"
                                End If
                            End If
                        End If
                    Next

                End If
            End If

            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            ' After the message, GlobalErrorHandler is called as well, unlike the other tree
            ' builder, which only shows the message.
            GlobalErrorHandler()
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a text file, starting from the path and name remembered in slot 7 of sFileDlg. On
    ''' OK the chosen path and name are written back to that slot and True is returned. On cancel
    ''' the slot keeps its old values and False is returned. SaveiniDialog runs on both branches,
    ''' paired with the LoadiniDialog call that supplies the dialog's owner.
    ''' </summary>
    Public Function GetRecordedDataFilename() As Boolean

        '################### Declarations ########################
        Dim DummyForm As New DummyForm
        Dim dlgFile As New OpenFileDialog
        '################### Declarations ########################

        With dlgFile
            .FileName = sFileDlg(7).sFileName
            .InitialDirectory = sFileDlg(7).sPath
            .Filter = "Textfiles (*.txt)|*.txt"
            .FilterIndex = 1
            .ShowReadOnly = False
            .DefaultExt = "txt"
            .Title = "Dateiname"

            If .ShowDialog(LoadiniDialog(DummyForm, .Title)) = System.Windows.Forms.DialogResult.OK Then
                SaveiniDialog(DummyForm)
                sFileDlg(7).sPath = GetPath(.FileName)
                sFileDlg(7).sFileName = GetFilename(.FileName)
                Return True
            Else
                SaveiniDialog(DummyForm)
                Return False
            End If
        End With
    End Function

    ''' <summary>
    ''' Refreshes the measurement grid of whichever list is on screen and copies the freshly read
    ''' row into the parameter list. Form number 14 with bParamList selects the parametrizing form's
    ''' grid and lParamMeasUpdateIndex; any other case uses the first frmLvwListe window with
    ''' lMeasUpdateIndex.
    ''' </summary>
    Public Sub UpdateVisibleMeasurements(ByVal wActiveForm As Short)
        Dim flex As C1FlexGrid = Nothing
        If wActiveForm = 14 And bParamList Then
            ' A minimized window is not refreshed at all, and SetParamInList is not called for it.
            If gfrmParametrizing.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
            flex = gfrmParametrizing._sevList_0
            ' The row handed to SetParamInList is the one at index - 1, the row just before the
            ' current update index.
            UpdateMeasurement(flex, lParamMeasUpdateIndex)
            ' The row just read shows the value the unit holds now.
            If Not bMeasurementsEmpty Then SetParamInList(flex.Rows(lParamMeasUpdateIndex - 1).UserData)
        Else
            If frmLvwListe(1).WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub
            flex = frmLvwListe(1)._sevList_0
            UpdateMeasurement(flex, lMeasUpdateIndex)
            ' Same step for the measurement list, skipped while bMeasurementsEmpty is set.
            If Not bMeasurementsEmpty Then SetParamInList(flex.Rows(lMeasUpdateIndex - 1).UserData)
        End If


    End Sub

End Module
