' Lets the user load or save configuration (.cfg) files through file dialogs, and reads definition
' blocks for configurations, extended click tests and problems from a definition file already held
' as an array of lines. Every block reader takes that array with a cursor passed ByRef and leaves
' the cursor after the lines it consumed, so the caller can chain readers over one file. Header
' lines hold an index followed by quoted names, one per language, and the name is picked by
' wLanguageIndex. GetProblemDefinition only accepts configurations already present in sConfig, so
' configurations must be read before problems. Configurations likewise only accept curves and maps
' already named in sCurve and sMap.
Imports System
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports LightningChart
Imports C1.Win.TreeView
Imports System.Windows.Forms
Imports System.Text

Partial Module Params

    '--------------------------------------
    'Parameters, from Hardwaredll
    '--------------------------------------
    Public sParamClass As New HwParameters.Parameters

    ''' <summary>
    ''' Jet OLE DB connection string for a database file, set by BuildConnectionString.
    ''' </summary>
    Dim cnn As OleDbConnection
    Dim connectionstring As String

    ''' <summary>
    ''' The path is appended as it stands, so connectionstring only holds a usable value after this
    ''' has run with a real file path.
    ''' </summary>
    Private Sub BuildConnectionString(ByVal sPathDB As String)
        connectionstring = _
         "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + sPathDB
    End Sub

    '---------------------------------------------------------------------------
    'Laden von INI Dateien
    '---------------------------------------------------------------------------
    Sub ConfigLoadMenu()
        ' Any exception here, including from LoadConfig, goes to GlobalErrorHandler instead of
        ' reaching the menu caller.
        Try
            ' dlg is handed to CMDialog.LoadiniDialog to get the dialog owner, and
            ' SaveiniDialog(dlg) is called on both the OK and the cancel branch, so every
            ' LoadiniDialog call is paired with one SaveiniDialog call.
            Dim dlg As New DummyForm
            Dim OpenDialog As New OpenFileDialog()
            With OpenDialog
                ' The dialog opens on the folder and file name remembered from the last config
                ' load or save.
                .FileName = sFileDlg(FiledlgIndices.Config).sFileName
                .InitialDirectory = sFileDlg(FiledlgIndices.Config).sPath
                .Filter = sLanguage(LangTxt.Config) + " (*.cfg)|*.cfg" 'Language text for filefilter
                .FilterIndex = 1
                .ShowReadOnly = False
                ' With CheckFileExists set, the dialog only returns OK for a file that exists, so
                ' LoadConfig never gets a missing path.
                .CheckFileExists = True
                .CheckPathExists = True
                .DefaultExt = "cfg"
                .Title = sLanguage(LangMenu.LoadConfig)
                If (.ShowDialog(CMDialog.LoadiniDialog(dlg, .Title)) = Windows.Forms.DialogResult.OK) Then
                    CMDialog.SaveiniDialog(dlg)
                    ' The chosen folder and name are stored before loading, so they are remembered
                    ' even if LoadConfig fails.
                    sFileDlg(FiledlgIndices.Config).sPath = Files.GetPath(.FileName)
                    sFileDlg(FiledlgIndices.Config).sFileName = Files.GetFilename(.FileName)
                    LoadConfig(.FileName, True)
                Else
                    CMDialog.SaveiniDialog(dlg)
                End If

            End With
        Catch ex As Exception
            GlobalErrorHandler()
        End Try
    End Sub

    Sub ConfigSaveMenu()
        Try
            Dim i As Int32
            Dim iFile As Short
            Dim dlg As New DummyForm
            Dim SaveDialog As New SaveFileDialog()
            With SaveDialog
                .FileName = sFileDlg(FiledlgIndices.Config).sFileName
                .InitialDirectory = sFileDlg(FiledlgIndices.Config).sPath
                .Filter = sLanguage(LangTxt.Config) + " (*.cfg)|*.cfg"
                .FilterIndex = 1
                .DefaultExt = "cfg"
                ' CheckFileExists is False so a new file name can be typed in.
                .CheckFileExists = False
                .CheckPathExists = True
                .Title = sLanguage(LangMenu.SaveConfig)
                If .ShowDialog(CMDialog.LoadiniDialog(dlg, .Title)) = _
                    Windows.Forms.DialogResult.OK Then
                    CMDialog.SaveiniDialog(dlg)

                    sFileDlg(FiledlgIndices.Config).sPath = Files.GetPath(.FileName)
                    sFileDlg(FiledlgIndices.Config).sFileName = Files.GetFilename(.FileName)

                    ' FreeFile gives an unused VB file number for the legacy FileOpen/PrintLine
                    ' calls.
                    iFile = CShort(FreeFile())
                    ' OpenMode.Output creates the file or empties an existing one before writing.
                    FileOpen(iFile, .FileName, OpenMode.Output, OpenAccess.Write)

                    ' Index 0 of sParams is skipped. Only parameters flagged bParamInMask are
                    ' written, one number per line. For example, masked flags True, False, True on
                    ' entries 1 to 3 give a file of two lines.
                    For i = 1 To UBound(sParams)
                        If sParams(i).bParamInMask Then
                            PrintLine(iFile, sParams(i).lNumber)
                        End If
                    Next i
                    FileClose(iFile)
                Else
                    CMDialog.SaveiniDialog(dlg)
                End If
            End With
        Catch ex As Exception
            GlobalErrorHandler()
        End Try
    End Sub


    '-----------------------------------------------------------------------------
    'Get List Number from Parameter Number
    '-----------------------------------------------------------------------------
    Function GetListNumber(ByVal lNumber As Integer) As Short
        ' Only the last four digits count. For example, 23767 becomes 3767 and gives list 1, 410
        ' gives list 0 and 5500 gives list 2. Negative numbers stay negative after Mod, so they
        ' give list 0.
        lNumber = lNumber Mod 10000
        If lNumber < 2000 Then
            GetListNumber = 0
        Else
            If lNumber < 4000 Then
                GetListNumber = 1
            Else
                If lNumber < 6000 Then
                    GetListNumber = 2
                Else
                    GetListNumber = 3
                End If
            End If
        End If
    End Function

    Sub GetConfigDefinition(ByRef vParFile() As String, ByRef lParFileIndex As Integer)
        Dim Index As Integer
        Dim sText As String = ""
        Dim sLine As String = ""
        Dim lNumber As Integer

        Try
            ' Reads the header line (index and localized name) and moves the cursor to the first
            ' body line.
            Index = GetIndexAndNameNew(vParFile, lParFileIndex, sText)
            ' sConfig grows with ReDim Preserve when the index is past the current top, and
            ' wMaxConfigCount follows the highest index seen.
            If Index > wMaxConfigCount Then
                wMaxConfigCount = CShort(Index)
                ReDim Preserve sConfig(wMaxConfigCount)
            End If
            With sConfig(Index)
                .sName = sText
                sLine = vParFile(lParFileIndex)
                lParFileIndex = lParFileIndex + 1
                ' Lines are read until one starting with [End_Configuration]. Lines outside the
                ' [Parameters], [Curves] and [Maps] sections are skipped one by one.
                While (LeftString(sLine, Len("[End_Configuration]")) <> "[End_Configuration]")
                    If sLine = "[Parameters]" Then
                        .wMaxMaskCount = 0
                        sLine = vParFile(lParFileIndex)
                        lParFileIndex = lParFileIndex + 1
                        ' This loop stops on the next line starting with "[". That line stays in
                        ' sLine and the outer loop checks it again, so it handles the next section
                        ' header or the end tag.
                        While (LeftString(sLine, 1) <> "[")
                            ' This loop relies on GetNextNumber shortening sLine until it is
                            ' empty. All numbers on a line are taken before the next line is read.
                            While (sLine <> "")
                                lNumber = GetNextNumber(sLine)
                                ' Only parameter numbers that NumberExist accepts for the current
                                ' level wAktLevel go into the mask. Rejected numbers are dropped
                                ' silently.
                                If NumberExist(lNumber, wAktLevel) Then
                                    ' The array grows by one per accepted number, so wMaxMaskCount
                                    ' is a count and its last valid index is wMaxMaskCount - 1.
                                    ReDim Preserve .lMaskField(.wMaxMaskCount)
                                    .lMaskField(.wMaxMaskCount) = lNumber
                                    .wMaxMaskCount = CShort(.wMaxMaskCount + 1)
                                End If
                            End While
                            sLine = vParFile(lParFileIndex)
                            lParFileIndex = lParFileIndex + 1
                        End While
                    ElseIf sLine = "[Curves]" Then
                        .wMaxCurveCount = 0
                        sLine = vParFile(lParFileIndex)
                        lParFileIndex = lParFileIndex + 1
                        While (LeftString(sLine, 1) <> "[")
                            While (sLine <> "")
                                lNumber = GetNextNumber(sLine)
                                ' Inside the With block, bare wMaxCurveCount is the module-wide
                                ' curve count, not the field .wMaxCurveCount. A curve number must
                                ' lie between 1 and that count and belong to a named curve.
                                If lNumber <= wMaxCurveCount And lNumber > 0 Then
                                    If sCurve(lNumber).sName <> "" Then
                                        ReDim Preserve .wCurveField(.wMaxCurveCount)
                                        .wCurveField(.wMaxCurveCount) = CShort(lNumber)
                                        .wMaxCurveCount = CShort(.wMaxCurveCount + 1)
                                    End If
                                End If
                            End While
                            sLine = vParFile(lParFileIndex)
                            lParFileIndex = lParFileIndex + 1
                        End While
                    ElseIf sLine = "[Maps]" Then
                        .wMaxMapCount = 0
                        sLine = vParFile(lParFileIndex)
                        lParFileIndex = lParFileIndex + 1
                        While (LeftString(sLine, 1) <> "[")
                            While (sLine <> "")
                                lNumber = GetNextNumber(sLine)
                                ' Maps follow the same rule as curves: the number must lie between
                                ' 1 and the module-wide wMaxMapCount, and the map must have a
                                ' name.
                                If lNumber <= wMaxMapCount And lNumber > 0 Then
                                    If sMap(lNumber).sName <> "" Then
                                        ReDim Preserve .wMapField(.wMaxMapCount)
                                        .wMapField(.wMaxMapCount) = CShort(lNumber)
                                        .wMaxMapCount = CShort(.wMaxMapCount + 1)
                                    End If
                                End If
                            End While
                            sLine = vParFile(lParFileIndex)
                            lParFileIndex = lParFileIndex + 1
                        End While
                    Else
                        sLine = vParFile(lParFileIndex)
                        lParFileIndex = lParFileIndex + 1
                    End If
                End While
                ' A configuration with no parameters, curves or maps gets an empty name, which
                ' GetProblemDefinition treats as absent.
                If (.wMaxMaskCount = 0) And (.wMaxCurveCount = 0) And (.wMaxMapCount = 0) Then .sName = ""
            End With
        Catch ex As ApplicationException
            sConfig(Index).sName = ""
        End Try
    End Sub

    Function GetMeasurements() As Boolean
        GetMeasurements = False
        ' Returns False without reading anything when offline. When online, list 1 is rebuilt
        ' whatever GetListValues returned.
        If bOnline Then
            GetMeasurements = GetListValues(1)
            ListValuesRebuild(1)
        End If
    End Function


    Function GetNextDecimalNumber(ByRef s As String) As Integer
        Dim iItemEnd, iDashPos As Short
        Dim Start As Integer
        Dim RangeEnd As Integer
        Dim sa As String

        GetNextDecimalNumber = 0
        ' Items are separated by commas. An item is either one number or a range written as
        ' start-end.
        iItemEnd = CShort(InStr(s, ",", CompareMethod.Binary))
        iDashPos = CShort(InStr(s, "-", CompareMethod.Binary))

        If iItemEnd > 0 Then
            sa = Left(s, iItemEnd - 1)
        Else
            iItemEnd = CShort(Len(s))
            sa = s
        End If

        ' A dash only counts when it lies inside the first item. For "7,3-5" the dash at position
        ' 4 comes after the comma at 2, so 7 is read as a plain number.
        If iDashPos > 0 And iDashPos < iItemEnd Then
            ' The text before the dash gives the range start, and the text after it gives the
            ' range end.
            Start = CLng(Left(sa, iDashPos - 1))
            RangeEnd = CLng(Right(sa, Len(sa) - iDashPos))

            ' A range with a non-positive bound, or with start above end, returns 0 and the whole
            ' item is dropped.
            If Start > 0 And RangeEnd > 0 Then
                If Start <= RangeEnd Then
                    ' Each call returns one member of a range. For example, with "3-5,7" the calls
                    ' return 3, 4 and 5 while s becomes "4-5,7", "5-5,7" and then "7".
                    GetNextDecimalNumber = Start
                    If Start = RangeEnd Then
                        ' Once start equals end, the range item and its comma are removed from s.
                        s = Right(s, Len(s) - iItemEnd)
                    Else
                        Start = Start + 1
                        If Start > RangeEnd Then
                            s = Right(s, Len(s) - iItemEnd)
                        Else
                            ' The range stays at the front of s with its start raised by one.
                            ' Right(s, Len(s) - iDashPos + 1) keeps everything from the dash onwards.
                            s = Trim(Str(Start)) & Right(s, Len(s) - iDashPos + 1)
                        End If
                    End If
                Else
                    s = Right(s, Len(s) - iItemEnd)
                End If
            Else
                s = Right(s, Len(s) - iItemEnd)
            End If
        Else
            ' A single item is removed from s whether it is numeric or not. Non-numeric text
            ' returns 0.
            If sa <> "" Then
                If IsNumeric(sa) Then
                    GetNextDecimalNumber = CLng(sa)
                Else
                    GetNextDecimalNumber = 0
                End If
                s = Right(s, Len(s) - iItemEnd)
            Else
                ' An empty item returns 0 and clears s, which ends the caller's While (s <> "")
                ' loop.
                GetNextDecimalNumber = 0
                s = ""
            End If
        End If
    End Function

    'A block in the clicktest.dat starts with the index and the click test name. The next line holds the parameter numbers,
    'then follow parameter-number and name lines, one per line, up to an empty line.
    Sub GetClickTestExtDefinition(ByRef vParFile() As String, ByRef lParFileIndex As Integer)
        Dim Index As Integer
        Dim sName As String = ""
        Dim sNameForDropdown As String = ""
        Dim lNumber, lForceCylOnParamNr, lActCylParamNr, lMaxCylParamNr, lSecondActCylParamNr, lSecondMaxCylParamNr As Integer

        Try
            ' Reads the header line giving the entry index and its name.
            Index = GetIndexAndNameNew(vParFile, lParFileIndex, sNameForDropdown)

            'Fill current structure or create new one at the end if index does not exist
            If Index > UBound(sClickTestExt) Then ReDim Preserve sClickTestExt(Index)

            With sClickTestExt(Index)

                'Initialize structure
                .Initialize()
                ' Slot 1 of both cylinder arrays is set to 0, so it stays zero unless a bi-amping
                ' second pair is accepted below.
                .lActCylParamNr(1) = 0
                .lMaxCylParamNr(1) = 0

                sName = sNameForDropdown
                sNameForDropdown = vParFile(lParFileIndex)
                lParFileIndex = lParFileIndex + 1
                ' The second line of the block holds up to six numbers, in this order: click test,
                ' force cylinder on, actual cylinder, maximum cylinder, second actual cylinder and
                ' second maximum cylinder.
                lNumber = GetNextNumber(sNameForDropdown) 'click test flag
                lForceCylOnParamNr = GetNextNumber(sNameForDropdown) 'cylinder selected flag
                lActCylParamNr = GetNextNumber(sNameForDropdown) 'index 0=A, 1=B...
                lMaxCylParamNr = GetNextNumber(sNameForDropdown)
                lSecondActCylParamNr = GetNextNumber(sNameForDropdown)
                lSecondMaxCylParamNr = GetNextNumber(sNameForDropdown)

                'If parameter types are 'Cylinder no 0 to 7, and extended click test text is defined with text...
                If NumberExist(lNumber, Nothing) And NumberExist(lForceCylOnParamNr, Nothing) And NumberExist(lActCylParamNr, CShort(7)) And NumberExist(lMaxCylParamNr, CShort(7)) And sName <> "" Then

                    ' These module-wide flags are set by any accepted block and are never cleared
                    ' here.
                    bClickTestCylMenu = True
                    bClickTestExtended = True 'try to reuse same code

                    .sClickTestName = sName
                    .lClickTestParamNr = lNumber
                    .lClickTestForceCylOn = lForceCylOnParamNr
                    .lActCylParamNr(0) = lActCylParamNr
                    .lMaxCylParamNr(0) = lMaxCylParamNr

                    ' The second cylinder pair is only taken when sGovernor.bBiAmping is set and
                    ' both numbers pass NumberExist with 7.
                    If sGovernor.bBiAmping Then
                        If NumberExist(lSecondActCylParamNr, CShort(7)) And NumberExist(lSecondMaxCylParamNr, CShort(7)) Then
                            .lActCylParamNr(1) = lSecondActCylParamNr
                            .lMaxCylParamNr(1) = lSecondMaxCylParamNr
                        End If
                    End If

                    ' Both lists restart with one element, so an entry with no accepted lines
                    ' still has one element holding default values.
                    ReDim .lCylErrorInfo(0)
                    ReDim .sCylErrorInfoName(0)
                    With sClickTestExt(Index)
                        Dim i As Short = 0
                        ' Reading stops at the first line that is blank after trimming, and that
                        ' line is not consumed. Each GetNumberAndName call moves the cursor one
                        ' line. Lines whose number is not known or whose name is empty are
                        ' consumed but not stored, and i counts only the stored lines.
                        While Trim(vParFile(lParFileIndex)) <> ""
                            lNumber = GetNumberAndName(vParFile, lParFileIndex, sName)
                            If (NumberExist(lNumber, Nothing)) And sName <> "" Then
                                ReDim Preserve .lCylErrorInfo(i)
                                ReDim Preserve .sCylErrorInfoName(i)
                                .lCylErrorInfo(i) = lNumber
                                .sCylErrorInfoName(i) = sName
                                i += 1
                            End If
                        End While
                    End With
                End If
            End With
        Catch ex As Exception
            ' On any error a message box appears and the cursor stays wherever reading stopped.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' A problem block is a header line followed by one line of configuration numbers.
    ''' </summary>
    Sub GetProblemDefinition(ByRef vParFile() As String, ByRef lParFileIndex As Integer)
        Dim Index, lNumber As Integer
        Dim sText As String = ""
        Try
            Index = GetIndexAndNameNew(vParFile, lParFileIndex, sText)
            If Index > wMaxProblemCount Then
                wMaxProblemCount = CShort(Index)
                ReDim Preserve sProblem(wMaxProblemCount)
            End If
            With sProblem(Index)
                .sName = sText
                .wMaxConfigCount = 0
                sText = vParFile(lParFileIndex)
                lParFileIndex = lParFileIndex + 1
                While (sText <> "")
                    lNumber = GetNextNumber(sText)
                    ' Inside the With block, bare wMaxConfigCount is the module-wide configuration
                    ' count, not the problem's own field. A number is kept only if it lies between
                    ' 1 and that count and names a configuration that still has a name.
                    If lNumber <= wMaxConfigCount And lNumber > 0 Then
                        If sConfig(lNumber).sName <> "" Then
                            ReDim Preserve .wConfigField(.wMaxConfigCount)
                            .wConfigField(.wMaxConfigCount) = CShort(lNumber)
                            .wMaxConfigCount = CShort(.wMaxConfigCount + 1)
                        End If
                    End If
                End While
                ' A problem with no valid configuration gets an empty name.
                If .wMaxConfigCount = 0 Then .sName = ""
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub


    '------------------------------------------------------------------------|-------------
    '23.03.05: Hier traten Unter- Überläufe bei negativen Werten auf wenn sText leer war.
    Function GetIndexAndName(ByVal f As Short, ByRef sText As String) As Short
        Dim sListText As Object
        Dim sStringTemp As String = ""
        Try

            ' Reads the next line from an already open VB file number, whereas GetIndexAndNameNew
            ' reads from an array.
            sStringTemp = LineInput(f)

            ' Empty lines and lines starting with # give an empty name, and the function returns
            ' its default of 0.
            If (sStringTemp <> "") And (LeftString(sStringTemp, 1) <> "#") Then
                ' Splitting on the double quote puts the index text in element 0 and the k-th
                ' quoted name in element 2k+1. For example, 5 "Pump" "Pumpe" gives {"5 ", "Pump",
                ' " ", "Pumpe", ""}, so language index 1 picks "Pumpe".
                sListText = Split(sStringTemp, """", -1)
                If UBound(sListText) >= (wLanguageIndex * 2 + 1) Then
                    sText = sListText(wLanguageIndex * 2 + 1)
                Else
                    ' When the chosen language has no column, the second quoted name (element 3)
                    ' is used instead, or an empty string if that is missing too.
                    If UBound(sListText) >= 3 Then
                        sText = sListText(3)
                    Else
                        sText = ""
                    End If
                End If
                ' Val reads the leading number and ignores the trailing space, so "5 " gives 5.
                GetIndexAndName = CShort(Val(sListText(0)))
            Else
                sText = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function


    Function GetIndexAndNameNew(ByRef vParFile() As String, ByRef lIndex As Integer, ByRef sText As String) As Short
        Dim sListText As Object
        Dim sStringTemp As String = ""
        Try

            sStringTemp = vParFile(lIndex)
            ' The cursor moves on even for blank and # lines, so the caller always steps past the
            ' header line.
            lIndex = lIndex + 1

            If (sStringTemp <> "") And (LeftString(sStringTemp, 1) <> "#") Then
                sListText = Split(sStringTemp, """", -1)
                If UBound(sListText) >= (wLanguageIndex * 2 + 1) Then
                    sText = sListText(wLanguageIndex * 2 + 1)

                    'For Chinese inverse Encoding from GB2312 needed; translate to unicode
                    Select Case wlanguageindex
                        Case 2 'Russian Windows-1251
                            ' The string's bytes in the system default code page are decoded again
                            ' with the language's code page (1251, 936 or otherwise 1252). The
                            ' fallback name taken from element 3 is not decoded again.
                            sText = (Encoding.GetEncoding(1251).GetString(Encoding.Default.GetBytes(sText)))
                        Case 4 'Chinese GB2312
                            sText = (Encoding.GetEncoding(936).GetString(Encoding.Default.GetBytes(sText)))
                        Case Else
                            sText = (Encoding.GetEncoding(1252).GetString(Encoding.Default.GetBytes(sText)))
                    End Select
                Else
                    If UBound(sListText) >= 3 Then
                        sText = sListText(3)
                    Else
                        sText = ""
                    End If
                End If
                ' CShort throws for an index above 32767. The Catch then shows the error and the
                ' function returns 0.
                GetIndexAndNameNew = CShort(Val(sListText(0)))
            Else
                sText = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Function

    '*************************************************************************************
    '
    '      P U R P O S E       R E A D   N U M B E R   A N D   N A M E 
    '
    '*************************************************************************************

    Function GetNumberAndName(ByRef vParFile() As String, ByRef lIndex As Integer, ByRef sText As String) As Integer
        Dim sListText As Object
        Dim sStringTemp As String = ""

        Try

            sStringTemp = vParFile(lIndex)
            lIndex = lIndex + 1

            If (sStringTemp <> "") And (LeftString(sStringTemp, 1) <> "#") Then
                sListText = Split(sStringTemp, """", -1)
                If UBound(sListText) >= (wLanguageIndex * 2 + 1) Then
                    sText = sListText(wLanguageIndex * 2 + 1)

                    Select Case wLanguageIndex
                        Case 2 'Russian Windows-1251
                            sText = (Encoding.GetEncoding(1251).GetString(Encoding.Default.GetBytes(sText)))
                        Case 4 'Chinese GB2312
                            sText = (Encoding.GetEncoding(936).GetString(Encoding.Default.GetBytes(sText)))
                        Case Else
                            sText = (Encoding.GetEncoding(1252).GetString(Encoding.Default.GetBytes(sText)))
                    End Select
                Else
                    If UBound(sListText) >= 3 Then
                        sText = sListText(3)
                    Else
                        sText = ""
                    End If
                End If
                ' Same parsing as GetIndexAndNameNew, but the leading number is converted with
                ' CInt, so numbers above 32767 are kept.
                GetNumberAndName = CInt(Val(sListText(0)))
            Else
                sText = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Function


    '-----------------------------------------------------------------------------------------------------------------------------------------

    ''' <summary>
    ''' The two CanOpen variables can ony be set through changing through reading the CO_NodeSel variable and only accepting our list of values.
    ''' 
    ''' </summary>
    Public lCanOpenNodeNoConfigWithTwoParameters As Integer() = {21766, 21767, 23767}
    ''' <summary>
    ''' The four-entry lists hold the two-entry numbers plus two more (21768 and 21769 here, 412 and
    ''' 413 below).
    ''' </summary>
    Public lCanOpenNodeNoConfigWithFourParameters As Integer() = {21766, 21767, 21768, 21769, 23767}   'Sys.CO_NodeSelect = 200 OR 22 = All/Detected Cans
    Public lNORROLIXCanNodeNoConfigWithTwoParameters As Integer() = {410, 411, 2400}
    Public lNORROLIXCanNodeNoConfigWithFourParameters As Integer() = {410, 411, 412, 413, 2400}   'Sys.CO_NodeSelect = 200 OR 22 = All/Detected Cans

End Module

    '*************************************************************************************
    '
    '      P U R P O S E      E N D E   R E A D   N U M B E R   A N D   N A M E 
    '
    '*************************************************************************************
