Imports System.IO
Imports System.Data.SQLite

''' <summary>
''' Readers of the parameter definition file (.par) that GetProblems and ReadParFile call, and the
''' parameter helpers the lists use. The .par file is CRLF text in sections "[Name]"; the parameter
''' table is the section
'''   [ParameterList]
'''   Number;Name;Unit;Level;List;IntMin;IntMax;ParMin;ParMax;Decimals[;Value]
''' (a line starting with "#" is a comment; the list follows from the number, see GetListNumber).
''' </summary>
Partial Module Params

    Public Const kParameterListSection As String = "[ParameterList]"
    Public Const kInOutListSection As String = "[InOutList]"
    Public Const kPLCInfoSection As String = "[PLCInfo]"
    Public Const kMVCNumbersSection As String = "[MVCNumbers]"
    Public Const kMVCurrentNumbersSection As String = "[MVCurrentNumbers]"
    Public Const kRTCNumbersSection As String = "[RTCNumbers]"
    Public Const kTheseusNumbersSection As String = "[TheseusNumbers]"
    Public Const kVCPNumbersSection As String = "[VCPNumbers]"

#Region "Parameter definition"

    ''' <summary>
    ''' Builds sParams from the [ParameterList] section: one entry per line, index 0 stays empty,
    ''' the device values (ParMin..ParMax) are the normed image of IntMin..IntMax. A parameter starts
    ''' at ParMin, or keeps its value when the same .par file is read again (the parametrizing window
    ''' reloads the definition).
    ''' </summary>
    Public Sub GetParamList(ByRef vParFile() As String)
        Static sListFile As String
        Dim lLine As Integer
        Dim sLine As String
        Dim sField() As String
        Dim i As Integer
        Dim lDecimals As Integer
        Dim sOld() As Kommunikation.Parameter = If(sListFile = sOpenConfigFile, Kommunikation.sParams, {})

        Try
            sListFile = sOpenConfigFile
            ReDim Kommunikation.sParams(0)
            Kommunikation.sParams(0) = New Kommunikation.Parameter
            lAktMaxNumber = 0

            lLine = FindParSection(vParFile, kParameterListSection)
            If lLine < 0 Then Exit Sub

            For lLine = lLine + 1 To UBound(vParFile)
                sLine = Trim(vParFile(lLine))
                If LeftString(sLine, 1) = "[" Then Exit For
                If sLine = "" Or LeftString(sLine, 1) = "#" Then Continue For

                sField = Split(sLine, ";")
                If UBound(sField) < 9 Then Continue For
                If Val(sField(0)) <= 0 Then Continue For

                i = UBound(Kommunikation.sParams) + 1
                ReDim Preserve Kommunikation.sParams(i)
                Kommunikation.sParams(i) = New Kommunikation.Parameter
                With Kommunikation.sParams(i)
                    .lNumber = CInt(Val(sField(0)))
                    .sOriginalName = Trim(sField(1))
                    .sName = .sOriginalName
                    .sOriginalUnit = Trim(sField(2))
                    .sUnit = .sOriginalUnit
                    .wLevel = CShort(Val(sField(3)))
                    .wListNumber = GetListNumber(.lNumber)
                    .fIntMin = TextToNumber(sField(5))
                    .fIntMax = TextToNumber(sField(6))
                    .fParMin = TextToNumber(sField(7))
                    .fParMax = TextToNumber(sField(8))
                    .fOriginalParMin = .fParMin
                    .fOriginalParMax = .fParMax
                    .bNorm = True
                    lDecimals = CInt(Val(sField(9)))
                    .fNk = 10 ^ lDecimals
                    .sFormat = If(lDecimals > 0, "0." & New String("0"c, lDecimals), "0")
                    .fValue = If(i <= UBound(sOld) AndAlso sOld(i).lNumber = .lNumber, sOld(i).fValue, .fParMin)
                    If .lNumber > lAktMaxNumber Then lAktMaxNumber = .lNumber
                End With
                MakeParamDescription(i)
            Next lLine

            BuildParamIndex()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Line index of a section header in vParFile, -1 if the file has none.</summary>
    Private Function FindParSection(ByRef vParFile() As String, ByVal sSection As String) As Integer
        If vParFile Is Nothing Then Return -1
        For lLine As Integer = 0 To UBound(vParFile)
            If String.Compare(Trim(vParFile(lLine)), sSection, True) = 0 Then Return lLine
        Next
        Return -1
    End Function

    ''' <summary>A number of the .par file, with "." as decimal point whatever the culture.</summary>
    Private Function TextToNumber(ByVal sText As String) As Double
        Return Val(Trim(sText).Replace(",", "."))
    End Function

    ''' <summary>
    ''' Fills the in/out channel table from the [InOutList] section: lines "Field=Value" name the
    ''' fields of InOutChannelStruct, lists are comma separated ("lAnalogInTab=101,102").
    ''' The in/out module types ([PEModules], modCommModule) are read with it.
    ''' </summary>
    Public Sub GetInOutList(ByRef vParFile() As String, ByRef sInOut As InOutChannelStruct, ByVal wMaxLevel As Integer)
        Try
            modCommModule.ReadPEModules(vParFile)
            ReadParFields(vParFile, kInOutListSection, sInOut)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The unit's parameter-number tables from their sections, read like [InOutList]: [MVCNumbers]
    ''' (sMVCNumber), [MVCurrentNumbers] (sMVCurrentNumber), [RTCNumbers] (sRTCNumber, the clock
    ''' parameters wYear..wSecond), [TheseusNumbers] (sTheseusNumber), [VCPNumbers] (sVCPNumber). A
    ''' table's Init flag is set when the file has its section.
    ''' </summary>
    Public Sub GetParNumbers(ByRef vParFile() As String)
        Try
            sMVCNumber.Initialize()
            sMVCurrentNumber.Initialize()
            sMVCNumber.bMVCInit = ReadParFields(vParFile, kMVCNumbersSection, sMVCNumber)
            sMVCurrentNumber.bMVCurrentInit = ReadParFields(vParFile, kMVCurrentNumbersSection, sMVCurrentNumber)
            sRTCNumber.bRTCInit = ReadParFields(vParFile, kRTCNumbersSection, sRTCNumber)
            sTheseusNumber.bTheseusInit = ReadParFields(vParFile, kTheseusNumbersSection, sTheseusNumber)
            sVCPNumber.bVCPInit = ReadParFields(vParFile, kVCPNumbersSection, sVCPNumber)
            sAdjustNumber.bAdjustInit = ReadParFields(vParFile, "[AdjustNumbers]", sAdjustNumber)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The "Field=Value" lines of a section into the fields of sTable of the same name (case
    ''' ignored); lists are comma separated, an array keeps at least the size it had.
    ''' "Array.Field=v0,v1" sets Field of each element of an array of structures (sCanCtrl,
    ''' sSensorTab), which grows to the items like a list. False when the file has no such section.
    ''' </summary>
    Friend Function ReadParFields(Of T As Structure)(ByRef vParFile() As String, ByVal sSection As String, ByRef sTable As T) As Boolean
        Dim lLine As Integer
        Dim sLine As String
        Dim oBoxed As ValueType = sTable
        Dim oField As Reflection.FieldInfo
        Dim wPos As Integer

        lLine = FindParSection(vParFile, sSection)
        If lLine < 0 Then Return False
        For lLine = lLine + 1 To UBound(vParFile)
            sLine = Trim(vParFile(lLine))
            If LeftString(sLine, 1) = "[" Then Exit For
            wPos = InStr(sLine, "=")
            If sLine = "" Or LeftString(sLine, 1) = "#" Or wPos < 2 Then Continue For
            Dim sKey() As String = Split(Trim(sLine.Substring(0, wPos - 1)), ".")
            oField = GetType(T).GetField(sKey(0), Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
            If oField Is Nothing Then Continue For
            Dim sValue As String = Trim(sLine.Substring(wPos))
            If sKey.Length = 2 AndAlso oField.FieldType.IsArray Then
                Dim oElements As Array = CType(oField.GetValue(oBoxed), Array)
                Dim oSub As Reflection.FieldInfo = oField.FieldType.GetElementType().GetField(sKey(1), Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase)
                If oSub Is Nothing Then Continue For
                Dim sItems() As String = Split(sValue, ",")
                If oElements Is Nothing OrElse oElements.Length < sItems.Length Then
                    Dim oArray As Array = Array.CreateInstance(oField.FieldType.GetElementType(), sItems.Length)
                    If oElements IsNot Nothing Then Array.Copy(oElements, oArray, oElements.Length)
                    oElements = oArray
                    oField.SetValue(oBoxed, oElements)
                End If
                For j As Integer = 0 To Math.Min(sItems.Length, oElements.Length) - 1
                    Dim oElement As ValueType = CType(oElements.GetValue(j), ValueType)
                    oSub.SetValue(oElement, Convert.ChangeType(TextToNumber(sItems(j)), oSub.FieldType))
                    oElements.SetValue(oElement, j)
                Next
            ElseIf oField.FieldType.IsArray Then
                Dim sItems() As String = Split(sValue, ",")
                Dim oOld As Array = CType(oField.GetValue(oBoxed), Array)
                Dim oArray As Array = Array.CreateInstance(oField.FieldType.GetElementType(), Math.Max(sItems.Length, If(oOld Is Nothing, 0, oOld.Length)))
                For j As Integer = 0 To sItems.Length - 1
                    oArray.SetValue(Convert.ChangeType(If(oField.FieldType.GetElementType() Is GetType(String), CObj(Trim(sItems(j))), CObj(TextToNumber(sItems(j)))), oField.FieldType.GetElementType()), j)
                Next
                oField.SetValue(oBoxed, oArray)
            ElseIf oField.FieldType Is GetType(String) Then
                oField.SetValue(oBoxed, sValue)
            ElseIf oField.FieldType Is GetType(Boolean) Then
                oField.SetValue(oBoxed, sValue = "1" Or String.Compare(sValue, "True", True) = 0)
            ElseIf oField.FieldType.IsPrimitive Then
                oField.SetValue(oBoxed, Convert.ChangeType(TextToNumber(sValue), oField.FieldType))
            End If
        Next lLine
        sTable = CType(oBoxed, T)
        Return True
    End Function

    ''' <summary>
    ''' The unit's PLC description (sCommonPLC) from the [PLCInfo] section: one line per
    ''' PLC.Global.PlcCommonParams member, "Name=parameter number" (for Var and BinaryVar the first
    ''' number of the block), and "MaxConfig=" the seven limits in InfoStruct order (parameters,
    ''' variables, binaries, timers, governors, code size, stack size), "Version=" the PLC code
    ''' version the unit runs (library blocks up to that version). Without the section the
    ''' unit has no PLC: the numbers and limits stay 0.
    ''' </summary>
    Public Sub GetPLCCommonInfo(ByRef vParFile() As String)
        Dim sKey As String = "", sValue As String = ""
        Dim lLine As Integer
        Dim eParam As PLC.Global.PlcCommonParams

        sCommonPLC.commonParamsNumber = New Integer([Enum].GetNames(GetType(PLC.Global.PlcCommonParams)).Length - 1) {}
        sCommonPLC.MaxConfig.ClearConfiguration()
        lLine = FindParSection(vParFile, kPLCInfoSection)
        If lLine < 0 Then Exit Sub
        For lLine = lLine + 1 To UBound(vParFile)
            If LeftString(Trim(vParFile(lLine)), 1) = "[" Then Exit For
            If Not SplitKeyValue(vParFile(lLine), sKey, sValue) Then Continue For
            If String.Compare(sKey, "MaxConfig", True) = 0 Then
                Dim lLimits() As Integer = NumberList(sValue)
                If lLimits.Length < 7 Then Continue For
                With sCommonPLC.MaxConfig
                    .iNoOfParameters = lLimits(0)
                    .iNoOfVariables = lLimits(1)
                    .iNoOfBinary = lLimits(2)
                    .iNoOfTimers = lLimits(3)
                    .iNoOfGovernors = lLimits(4)
                    .iCodeSize = lLimits(5)
                    .iStackSize = lLimits(6)
                End With
            ElseIf String.Compare(sKey, "Version", True) = 0 Then
                sCommonPLC.iVersion = FirstNumber(NumberList(sValue))
            Else
                If [Enum].TryParse(sKey, True, eParam) Then sCommonPLC.commonParamsNumber(eParam) = FirstNumber(NumberList(sValue))
            End If
        Next lLine
        sCommonPLC.ParamListInit()
    End Sub

    ''' <summary>
    ''' The value descriptions ([FunctDescription], read by ReadParFile) start empty for a new
    ''' definition file; with bKeep the tables of the same file stay.
    ''' </summary>
    Public Sub GetFunctionDescription(ByVal bKeep As Boolean)
        If bKeep Then Exit Sub
        colParValDescription.Clear()
        If Kommunikation.sParams Is Nothing Then Exit Sub
        For Each oParam As Kommunikation.Parameter In Kommunikation.sParams
            If oParam IsNot Nothing Then oParam.lParValDescriptionIndex = 0
        Next
    End Sub

    ''' <summary>Links a parameter to its value description table (GetFunctionDefiniton).</summary>
    Public Sub SetParamForDescription(ByVal lNumber As Integer, ByVal sFunctionName As String, ByVal lDescriptionIndex As Integer)
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex > 0 Then sParams(lIndex).lParValDescriptionIndex = lDescriptionIndex
    End Sub

    ''' <summary>
    ''' The in/out module (PE module) entries of the channel table start empty before a new
    ''' definition file is read.
    ''' </summary>
    Public Sub InitPEModules()
        With sInOutChannel
            .lCanPENumber = 0
            .lCanPEType = 0
            .lCanPETypeMeas = 0
            .lCanPEErrorNumber = 0
            .lCanPEModulesMax = 0
            .lCanPEModulesMaxType = 0
            .lPESendRate = 0
            .lCanErrorMaskPEModul = 0
            .lCanEcyParPEModul = 0
            .lPEOutOn = Nothing
        End With
        modCommModule.sPEModuleTypes.Clear()
    End Sub

    ''' <summary>
    ''' Name with range ("Engine speed [0 .. 6553.5 rpm]") as the lists and tooltips show it.
    ''' </summary>
    Public Sub MakeParamDescription(ByVal lIndex As Integer)
        With Kommunikation.sParams(lIndex)
            .sParNameRange = .sName & " [" & Format(.fParMin, .sFormat) & " .. " & Format(.fParMax, .sFormat) & If(.sUnit <> "", " " & .sUnit, "") & "]"
        End With
    End Sub

    ''' <summary>Index of the parameter number in sParams, 0 if the definition has none.</summary>
    Public Function ParamExist(ByVal lNumber As Integer) As Integer
        Return GetParamIndexOfNumber(lNumber)
    End Function

    ''' <summary>
    ''' The value as text: hex parameters as "0x..", with bDescription the text of the value
    ''' description table where the value has one, else the number in the parameter's format.
    ''' </summary>
    Public Function GetParamFormat(ByVal lIndex As Integer, ByVal fValue As Double, Optional ByVal bDescription As Boolean = False) As String
        If lIndex <= 0 Or lIndex > UBound(Kommunikation.sParams) Then Return CStr(fValue)
        With Kommunikation.sParams(lIndex)
            If .bHexValue Then Return "0x" & Hex(CLng(fValue))
            If bDescription And .lParValDescriptionIndex <> 0 Then
                Dim sText() As String = GetParValDescription(.lParValDescriptionIndex)
                Dim lValue As Integer = CInt(fValue)
                If lValue >= 0 AndAlso lValue <= UBound(sText) AndAlso Not String.IsNullOrEmpty(sText(lValue)) Then Return sText(lValue)
            End If
            If String.IsNullOrEmpty(.sFormat) Then Return CStr(fValue)
            Return Format(fValue, .sFormat)
        End With
    End Function

    ''' <summary>Reads the values of one parameter list from the unit (online only).</summary>
    Public Function GetListValues(ByVal wListNumber As Short) As Boolean
        Dim lNumbers As New List(Of Integer)
        If Not bOnline Then Return False
        For i As Integer = 1 To UBound(Kommunikation.sParams)
            If Kommunikation.sParams(i) IsNot Nothing AndAlso Kommunikation.sParams(i).wListNumber = wListNumber AndAlso Kommunikation.sParams(i).wLevel <= wAktLevel Then
                lNumbers.Add(Kommunikation.sParams(i).lNumber)
            End If
        Next
        If lNumbers.Count = 0 Then Return True
        Return GetManyValues(lNumbers.ToArray)
    End Function

#End Region

#Region "Curves and maps"

    ''' <summary>
    ''' [Curve] block (ReadParFile): index/name line (GetIndexAndNameNew), then "Key=Value" lines
    ''' up to [End_Curve]: Params=x1,y1,x2,y2,...  Meas=x,y  Activate=n  Style, ChangeX, ChangeY,
    ''' XIndex, Measure, ComplexOfLoad (=n), Polar, FixLimits (0/1).
    ''' </summary>
    Public Sub GetCurveDefinition(ByRef vParFile() As String, ByRef lParFileIndex As Integer)
        Dim sText As String = ""
        Dim Index As Integer = GetIndexAndNameNew(vParFile, lParFileIndex, sText)
        Try
            If Index <= 0 Then Exit Sub
            If Index > wMaxCurveCount Then
                wMaxCurveCount = CShort(Index)
                ReDim Preserve sCurve(wMaxCurveCount)
            End If
            With sCurve(Index)
                .sName = sText
                ReDim .sParam(0)
                .wMaxParCount = 0
                While lParFileIndex <= UBound(vParFile) AndAlso LeftString(vParFile(lParFileIndex), 1) <> "["
                    Dim sKey As String = "", sValue As String = ""
                    If SplitKeyValue(vParFile(lParFileIndex), sKey, sValue) Then
                        Dim lNumbers() As Integer = NumberList(sValue)
                        Select Case sKey.ToLower
                            Case "params"
                                .wMaxParCount = CShort(lNumbers.Length \ 2 - 1)
                                ReDim .sParam(Math.Max(0, .wMaxParCount))
                                For j As Integer = 0 To .wMaxParCount
                                    .sParam(j).X = lNumbers(2 * j)
                                    .sParam(j).Y = lNumbers(2 * j + 1)
                                Next
                            Case "meas"
                                If lNumbers.Length >= 2 Then .sMeasParam.X = lNumbers(0) : .sMeasParam.Y = lNumbers(1)
                            Case "activate" : .lActivateParam = FirstNumber(lNumbers)
                            Case "complexofload"
                                .lComplexOfLoadParam = FirstNumber(lNumbers)
                                .bComplexOfLoadCurve = .lComplexOfLoadParam <> 0
                            Case "style" : .bGraphikStyle = FirstNumber(lNumbers) <> 0
                            Case "changex" : .bChangeXAllowed = FirstNumber(lNumbers) <> 0
                            Case "changey" : .bChangeYAllowed = FirstNumber(lNumbers) <> 0
                            Case "xindex" : .bXIndexOrValue = FirstNumber(lNumbers) <> 0
                            Case "measure" : .bShowMeasurements = FirstNumber(lNumbers) <> 0
                            Case "polar" : .bPolarCurveAllowed = FirstNumber(lNumbers) <> 0
                            Case "fixlimits" : .bFixCurveLimits = FirstNumber(lNumbers) <> 0
                        End Select
                    End If
                    lParFileIndex += 1
                End While
            End With
            InsertLinkInList(sText, Index, True)
        Catch ex As Exception
            sCurve(Index).sName = ""
        End Try
    End Sub

    ''' <summary>
    ''' [Map] block (ReadParFile): index/name line, then "Key=Value" lines up to [End_Map]:
    ''' X=..., Y=..., Z=... (parameter numbers of the axes and the field), Meas=x,y,z,
    ''' Activate=n, Default=value, Measure, ChangeX, ChangeY, ChangeZ (0/1).
    ''' </summary>
    Public Sub GetMapDefinition(ByRef vParFile() As String, ByRef lParFileIndex As Integer)
        Dim sText As String = ""
        Dim Index As Integer = GetIndexAndNameNew(vParFile, lParFileIndex, sText)
        Try
            If Index <= 0 Then Exit Sub
            If Index > wMaxMapCount Then
                wMaxMapCount = CShort(Index)
                ReDim Preserve sMap(wMaxMapCount)
            End If
            With sMap(Index)
                .sName = sText
                .sParam.X = New Integer() {}
                .sParam.Y = New Integer() {}
                .sParam.Z = New Integer() {}
                While lParFileIndex <= UBound(vParFile) AndAlso LeftString(vParFile(lParFileIndex), 1) <> "["
                    Dim sKey As String = "", sValue As String = ""
                    If SplitKeyValue(vParFile(lParFileIndex), sKey, sValue) Then
                        Dim lNumbers() As Integer = NumberList(sValue)
                        Select Case sKey.ToLower
                            Case "x" : .sParam.X = lNumbers : .sMaxParCount.X = lNumbers.Length - 1
                            Case "y" : .sParam.Y = lNumbers : .sMaxParCount.Y = lNumbers.Length - 1
                            Case "z" : .sParam.Z = lNumbers : .sMaxParCount.Z = lNumbers.Length - 1
                            Case "meas"
                                If lNumbers.Length >= 3 Then .sMeasParam.X = lNumbers(0) : .sMeasParam.Y = lNumbers(1) : .sMeasParam.Z = lNumbers(2)
                            Case "activate" : .lActivateParam = FirstNumber(lNumbers)
                            Case "default" : .fDefault = TextToNumber(sValue)
                            Case "measure" : .bShowMeasurements = FirstNumber(lNumbers) <> 0
                            Case "changex" : .bChangeXAllowed = FirstNumber(lNumbers) <> 0
                            Case "changey" : .bChangeYAllowed = FirstNumber(lNumbers) <> 0
                            Case "changez" : .bChangeZAllowed = FirstNumber(lNumbers) <> 0
                        End Select
                    End If
                    lParFileIndex += 1
                End While
            End With
            InsertLinkInList(sText, Index, False)
        Catch ex As Exception
            sMap(Index).sName = ""
        End Try
    End Sub

    Private Function SplitKeyValue(ByVal sLine As String, ByRef sKey As String, ByRef sValue As String) As Boolean
        Dim wPos As Integer = InStr(sLine, "=")
        If wPos < 2 Or LeftString(Trim(sLine), 1) = "#" Then Return False
        sKey = Trim(sLine.Substring(0, wPos - 1))
        sValue = Trim(sLine.Substring(wPos))
        Return True
    End Function

    Private Function NumberList(ByVal sValue As String) As Integer()
        Dim lNumbers As New List(Of Integer)
        For Each sItem As String In sValue.Split(New Char() {","c, ";"c, " "c}, StringSplitOptions.RemoveEmptyEntries)
            lNumbers.Add(CInt(Val(sItem)))
        Next
        Return lNumbers.ToArray
    End Function

    Private Function FirstNumber(ByVal lNumbers() As Integer) As Integer
        If lNumbers.Length = 0 Then Return 0
        Return lNumbers(0)
    End Function

#End Region

#Region "Configuration files (*.cfg)"

    ''' <summary>
    ''' Loads a selection saved by ConfigSaveMenu (one parameter number per line) into the mask;
    ''' with bRebuild the lists are rebuilt.
    ''' </summary>
    Public Sub LoadConfig(ByVal sFileName As String, ByVal bRebuild As Boolean)
        Dim lIndex As Integer
        Try
            If Not File.Exists(sFileName) Then Exit Sub
            For i As Integer = 1 To UBound(Kommunikation.sParams)
                Kommunikation.sParams(i).bParamInMask = False
            Next
            For Each sLine As String In File.ReadAllLines(sFileName)
                If Trim(sLine) = "" Then Continue For
                lIndex = GetParamIndexOfNumber(CInt(Val(sLine)))
                If lIndex > 0 Then Kommunikation.sParams(lIndex).bParamInMask = True
            Next
            If bRebuild Then AllListsRebuild(False, False)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#End Region

End Module

Partial Module modParamDescription

    ''' <summary>
    ''' Description text of a parameter from the description database (Params joined with
    ''' Description by DescriptionID, matched by number and name), German for language 0, else
    ''' English; "" when the database or the entry is missing. bWithName puts the name in front,
    ''' bReplace fills the "xxx"/"yyy" place holders from the name.
    ''' </summary>
    Public Function GetParamDescription(ByVal lNumber As Integer, Optional ByVal bWithName As Boolean = False, Optional ByVal bReplace As Boolean = True) As String
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        Dim sName As String = ""
        Dim sDescription As String = ""
        If lIndex > 0 Then sName = Kommunikation.sParams(lIndex).sOriginalName
        If Not IsDatabaseExist Or lIndex = 0 Then Return ""
        Try
            Using oCommand As New SQLiteCommand("SELECT d.German, d.English FROM Params p JOIN Description d ON p.DescriptionID = d.ID WHERE p.Number = @Number AND p.Name = @Name", sDBParamDescription)
                oCommand.Parameters.AddWithValue("@Number", lNumber)
                oCommand.Parameters.AddWithValue("@Name", sName)
                Using oReader As SQLiteDataReader = oCommand.ExecuteReader()
                    If oReader.Read() Then
                        Dim wColumn As Integer = If(wLanguageIndex = 0, 0, 1)
                        If Not oReader.IsDBNull(wColumn) Then sDescription = CStr(oReader.GetValue(wColumn))
                    End If
                End Using
            End Using
        Catch ex As Exception
            Return ""
        End Try
        If bReplace Then sDescription = ReplaceDescription(sDescription, sName)
        If bWithName And sDescription <> "" Then sDescription = sName & ": " & sDescription
        Return sDescription
    End Function

End Module
