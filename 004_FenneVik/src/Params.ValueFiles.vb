Imports System.IO
Imports System.Text

''' <summary>
''' Parameter value files (*.norrolix, coded *.hzc) and the parameter helpers of the key
''' commands. A value file is CRLF text:
'''   [HW] / [SW] / [UW]    each followed by one line with the hardware type, software and
'''                         user software number of the unit it was saved from
'''   [Parameter]           then one line per parameter: Number;Value;Name;Unit
'''   [PLC] ... [PLCEnd]    the PLC code, when the unit has one (GetPLCInfo)
''' </summary>
Partial Module Params

    Public Const kParameterSection As String = "[Parameter]"

    ''' <summary>PLC code of the last parameter file loaded (LoadParamsToString).</summary>
    Public sFilePLC As PLCData

    ''' <summary>Form ids (Tag) of the curve, map and trend windows (GetActivChildForm).</summary>
    Public Enum EnumChildForms As Short
        ctTRCF = 4      ' frmGraphT
        ctSKFN = 6      ' frmMap, edit
        ctSCHAR = 7     ' frmCurve, edit
    End Enum

#Region "Value files"

    ''' <summary>
    ''' Saves the values of sParams (all, or those in the mask for eSaveSelection) with the version
    ''' of the unit (for eSaveTestSW the one chosen in frmGetDestSoftwareVersion, lGlobalHandOver);
    ''' bCoded writes the coded form (*.hzc). bWithPLC adds the PLC code of the unit.
    ''' </summary>
    Public Function SaveParamsInFile(ByVal sFileName As String, ByVal bCoded As Boolean, ByVal eSaveMode As eSaveModes, ByVal bWithPLC As Boolean) As Boolean
        Dim sText As New StringBuilder
        Try
            sText.AppendLine("[HW]")
            sText.AppendLine(CStr(sVersion.lHardware))
            sText.AppendLine("[SW]")
            sText.AppendLine(CStr(If(eSaveMode = eSaveModes.eSaveTestSW, lGlobalHandOver, sVersion.lSoftware)))
            sText.AppendLine("[UW]")
            sText.AppendLine(CStr(sVersion.lUserSoftware))
            sText.AppendLine(kParameterSection)
            For i As Integer = 1 To UBound(Kommunikation.sParams)
                With Kommunikation.sParams(i)
                    If .lNumber <= 0 Or .wLevel > wAktLevel Then Continue For
                    If eSaveMode = eSaveModes.eSaveSelection And Not .bParamInMask Then Continue For
                    sText.AppendLine(.lNumber & ";" & .fValue.ToString(Globalization.CultureInfo.InvariantCulture) & ";" & .sOriginalName & ";" & .sOriginalUnit)
                End With
            Next
            If bWithPLC AndAlso sCommonPLC.oPLCCode IsNot Nothing AndAlso sCommonPLC.CurrConfig.iCodeSize > 0 Then
                sText.AppendLine("[PLC]")
                sText.AppendLine(sCommonPLC.PrepareDataForSaveInFile())
                sText.AppendLine("[PLCEnd]")
            End If
            Return ConvertTextAndSaveToFile(sFileName, sText.ToString, bCoded)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the [Parameter] lines of a value file (LoadParamsToString) into sListPar: the
    ''' parameters this definition knows up to level wLevel, with the index into sParams. Tells
    ''' whether the file names a hardware and a software version.
    ''' </summary>
    Public Function ExtractParams(ByVal sText As String, ByRef sList As List(Of ListParStruct), ByRef bHWSection As Boolean, ByRef bSWSection As Boolean, ByVal wLevel As Integer) As Boolean
        Dim bInSection As Boolean
        Dim sField() As String
        Dim oEntry As ListParStruct
        Try
            sList = New List(Of ListParStruct)
            If String.IsNullOrEmpty(sText) Then Return False
            bHWSection = sText.Contains("[HW]")
            bSWSection = sText.Contains("[SW]")
            For Each sLine As String In sText.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
                sLine = sLine.Trim
                If sLine.StartsWith("[") Then
                    bInSection = String.Compare(sLine, kParameterSection, True) = 0
                    Continue For
                End If
                If Not bInSection Or sLine = "" Then Continue For
                sField = sLine.Split(";"c)
                If sField.Length < 2 Then Continue For
                oEntry = New ListParStruct
                oEntry.lNumber = CInt(Val(sField(0)))
                oEntry.fValue = Val(sField(1).Trim.Replace(",", "."))
                oEntry.sName = If(sField.Length > 2, sField(2), "")
                oEntry.sUnit = If(sField.Length > 3, sField(3), "")
                oEntry.lIndex = GetParamIndexOfNumber(oEntry.lNumber)
                If oEntry.lIndex > 0 AndAlso Kommunikation.sParams(oEntry.lIndex).wLevel <= wLevel Then sList.Add(oEntry)
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function

#End Region

#Region "Values by key"

    ''' <summary>
    ''' The value one key step (GetValueStep: Up/Down, Shift x10, Control x100, hex x16) away, in
    ''' units of the last shown digit, kept within the parameter's limits.
    ''' </summary>
    Public Function ValueStepChange(ByVal fValue As Double, ByVal lNumber As Integer, ByVal eKey As Keys, ByVal bShift As Boolean, ByVal bControl As Boolean) As Double
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return fValue
        With Kommunikation.sParams(lIndex)
            Dim fStep As Double = GetValueStep(eKey, .bHexValue, bShift, bControl)
            If .fNk > 0 Then fStep = fStep / .fNk
            fValue = fValue + fStep
            If .fParMax > .fParMin Then
                If fValue > .fParMax Then fValue = .fParMax
                If fValue < .fParMin Then fValue = .fParMin
            End If
        End With
        Return fValue
    End Function

    ''' <summary>
    ''' Steps the parameter by the key (ValueStepChange), sets it (the form lHandle is not told)
    ''' and returns the value the parameter has then (the dashboard's ParamValueStepChange).
    ''' </summary>
    Public Function ParamValueStepChange(ByVal lNumber As Integer, ByVal e As KeyEventArgs, Optional ByVal lHandle As Integer = 0) As Double
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return 0
        Dim fValue As Double = ValueStepChange(Kommunikation.sParams(lIndex).fValue, lNumber, e)
        SetValue(lNumber, fValue, lHandle)
        Return Kommunikation.sParams(lIndex).fValue
    End Function

    ''' <summary>Sets a text parameter (bText) from its shown text: the characters as codes, one per field element.</summary>
    Public Sub SetTextValue(ByVal lNumber As Integer, ByVal sText As String, ByVal lHandle As Integer)
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Exit Sub
        Dim bBytes() As Byte = Utility.StringToBytes(sText & "", wLanguageIndex)
        For i As Integer = 0 To Kommunikation.sParams(lIndex).wFieldMaxIndex
            Dim lCode As Integer = If(i < bBytes.Length, bBytes(i), 0)
            SetValue(lNumber + i, lCode, lHandle)
        Next
    End Sub

#End Region

#Region "Key commands of the development mode"

    ''' <summary>
    ''' Ctrl+C in a parameter window: the selected rows (bAll: every row) as "Number  Name  Value
    ''' Unit" lines, with bMeta also the limits and the format.
    ''' </summary>
    Public Sub CopyParamsToClipboard(ByVal bAll As Boolean, ByVal bMeta As Boolean)
        Dim sText As New StringBuilder
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = GetActiveParamGrid()
        If oGrid Is Nothing Then Exit Sub
        For lRow As Integer = oGrid.Rows.Fixed To oGrid.Rows.Count - 1
            If Not bAll AndAlso Not oGrid.Rows(lRow).Selected Then Continue For
            If oGrid.Rows(lRow).UserData Is Nothing Then Continue For
            Dim lIndex As Integer = CInt(oGrid.Rows(lRow).UserData)
            If lIndex <= 0 Or lIndex > UBound(Kommunikation.sParams) Then Continue For
            With Kommunikation.sParams(lIndex)
                sText.Append(.lNumber & vbTab & .sName & vbTab & GetParamFormat(lIndex, .fValue, False) & vbTab & .sUnit)
                If bMeta Then sText.Append(vbTab & .fParMin & vbTab & .fParMax & vbTab & .fIntMin & vbTab & .fIntMax & vbTab & .sFormat & vbTab & .wLevel)
                sText.AppendLine()
            End With
        Next
        If sText.Length > 0 Then Clipboard.SetText(sText.ToString)
    End Sub

    ''' <summary>The grid of the active parameter window (list 0..3 or frmParametrizing).</summary>
    Private Function GetActiveParamGrid() As C1.Win.C1FlexGrid.C1FlexGrid
        If gfrmMain Is Nothing OrElse gfrmMain.ActiveMdiChild Is Nothing Then Return Nothing
        If TypeOf gfrmMain.ActiveMdiChild Is frmSevList Then Return CType(gfrmMain.ActiveMdiChild, frmSevList)._sevList_0
        If TypeOf gfrmMain.ActiveMdiChild Is frmParametrizing Then Return CType(gfrmMain.ActiveMdiChild, frmParametrizing)._sevList_0
        Return Nothing
    End Function

    ''' <summary>Ctrl+J: the selected cells of the active parameter window as a tab separated table.</summary>
    Public Sub CopyTableToClipboard()
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = GetActiveParamGrid()
        Dim sText As New StringBuilder
        If oGrid Is Nothing Then Exit Sub
        For lRow As Integer = oGrid.Rows.Fixed To oGrid.Rows.Count - 1
            If Not oGrid.Rows(lRow).Selected Then Continue For
            For lCol As Integer = 0 To oGrid.Cols.Count - 1
                If lCol > 0 Then sText.Append(vbTab)
                sText.Append(CStr(oGrid(lRow, lCol) & ""))
            Next
            sText.AppendLine()
        Next
        If sText.Length > 0 Then Clipboard.SetText(sText.ToString)
    End Sub

    ''' <summary>
    ''' Ctrl+1..5: the definition lines of the parameter file that belong to the selected
    ''' parameters: 1 the [ParameterList] line, 2 curves, 3 maps, 4 configurations, 5 the value
    ''' description ([FunctDescription]).
    ''' </summary>
    Public Sub CopyDefinitionToClipboard(ByVal wKind As Integer)
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = GetActiveParamGrid()
        Dim sText As New StringBuilder
        If oGrid Is Nothing Or sOpenConfigFile = "" Then Exit Sub
        Dim lNumbers As New List(Of Integer)
        For lRow As Integer = oGrid.Rows.Fixed To oGrid.Rows.Count - 1
            If oGrid.Rows(lRow).Selected AndAlso oGrid.Rows(lRow).UserData IsNot Nothing Then lNumbers.Add(sParams(CInt(oGrid.Rows(lRow).UserData)).lNumber)
        Next
        Select Case wKind
            Case 1
                For Each lNumber As Integer In lNumbers
                    Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
                    With Kommunikation.sParams(lIndex)
                        sText.AppendLine(.lNumber & ";" & .sOriginalName & ";" & .sOriginalUnit & ";" & .wLevel & ";" & .wListNumber & ";" & .fIntMin & ";" & .fIntMax & ";" & .fParMin & ";" & .fParMax & ";" & CInt(Math.Log10(Math.Max(1, .fNk))))
                    End With
                Next
            Case 2
                For i As Integer = 1 To wMaxCurveCount
                    If sCurve(i).sName <> "" AndAlso sCurve(i).sParam.Any(Function(p) lNumbers.Contains(p.X) Or lNumbers.Contains(p.Y)) Then sText.AppendLine(i & " """ & sCurve(i).sName & """")
                Next
            Case 3
                For i As Integer = 1 To wMaxMapCount
                    If sMap(i).sName <> "" AndAlso (sMap(i).sParam.Z IsNot Nothing AndAlso sMap(i).sParam.Z.Any(Function(n) lNumbers.Contains(n))) Then sText.AppendLine(i & " """ & sMap(i).sName & """")
                Next
            Case 4
                For i As Integer = 1 To wMaxConfigCount
                    If sConfig(i).sName <> "" AndAlso sConfig(i).lMaskField IsNot Nothing AndAlso sConfig(i).lMaskField.Any(Function(n) lNumbers.Contains(n)) Then sText.AppendLine(i & " """ & sConfig(i).sName & """")
                Next
            Case 5
                For Each lNumber As Integer In lNumbers
                    Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
                    If Kommunikation.sParams(lIndex).lParValDescriptionIndex = 0 Then Continue For
                    Dim sValues() As String = GetParValDescription(Kommunikation.sParams(lIndex).lParValDescriptionIndex)
                    sText.Append(lNumber & ": ")
                    For j As Integer = 0 To UBound(sValues)
                        If Not String.IsNullOrEmpty(sValues(j)) Then sText.Append(j & "," & sValues(j) & ",")
                    Next
                    sText.AppendLine()
                Next
        End Select
        If sText.Length > 0 Then Clipboard.SetText(sText.ToString)
    End Sub

    ''' <summary>Ctrl+F3: every parameter whose value lies outside its limits goes into the mask.</summary>
    Public Sub SetExceedParamsToMask()
        For i As Integer = 1 To UBound(Kommunikation.sParams)
            With Kommunikation.sParams(i)
                .bParamValueExceed = (.fParMax > .fParMin) AndAlso (.fValue < .fParMin Or .fValue > .fParMax)
                If .bParamValueExceed Then .bParamInMask = True
            End With
        Next
        AllListsRebuild(False, False)
    End Sub

    ''' <summary>
    ''' The parameter address of the unit for the address list (Params.SaveAndRows): the parameter table
    ''' of the unit holds one long word per number, bit parameters 16 bits a word.
    ''' </summary>
    Public Function GetParamAddress(ByVal lNumber As Integer, ByRef lAddr As Integer, ByRef iBit As Integer) As Boolean
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return False
        With Kommunikation.sParams(lIndex)
            If .bBit Then
                lAddr = .lFieldRefNumber * 4
                iBit = (.lNumber - .lFieldRefNumber) Mod 16
            Else
                lAddr = .lNumber * 4
                iBit = 0
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' ASAM A2L description of the parameters (all, or the mask): one CHARACTERISTIC per
    ''' parameter with its address, limits and unit.
    ''' </summary>
    Public Sub SaveA2LFile(ByVal sFileName As String, ByVal eSaveMode As eSaveModes)
        Dim sText As New StringBuilder
        Dim lAddr, iBit As Integer
        sText.AppendLine("ASAP2_VERSION 1 60")
        sText.AppendLine("/begin PROJECT FenneVik """ & sProperties.sSystemName & """")
        sText.AppendLine("  /begin MODULE " & CleanFilename(sProperties.sSystemName & "", "_") & " """"")
        For i As Integer = 1 To UBound(Kommunikation.sParams)
            With Kommunikation.sParams(i)
                If .wLevel > wAktLevel Then Continue For
                If eSaveMode <> eSaveModes.eSaveAll And Not .bParamInMask Then Continue For
                If Not GetParamAddress(.lNumber, lAddr, iBit) Then Continue For
                sText.AppendLine("    /begin CHARACTERISTIC P" & .lNumber & " """ & .sOriginalName & """ VALUE 0x" & Hex(lAddr) & " RL_LONG 0 NO_COMPU_METHOD " & .fParMin.ToString(Globalization.CultureInfo.InvariantCulture) & " " & .fParMax.ToString(Globalization.CultureInfo.InvariantCulture))
                If .sOriginalUnit <> "" Then sText.AppendLine("      PHYS_UNIT """ & .sOriginalUnit & """")
                sText.AppendLine("    /end CHARACTERISTIC")
            End With
        Next
        sText.AppendLine("  /end MODULE")
        sText.AppendLine("/end PROJECT")
        File.WriteAllText(sFileName, sText.ToString)
    End Sub

    ''' <summary>
    ''' After a language change: the parameter names and units of the definition are shown again
    ''' (MakeParamDescription) and, unless bNotListRebuild, the lists rebuilt.
    ''' </summary>
    Public Sub GetParameterizing(ByVal bNotListRebuild As Boolean)
        For i As Integer = 1 To UBound(Kommunikation.sParams)
            If Kommunikation.sParams(i) Is Nothing Then Continue For
            MakeParamDescription(i)
        Next
        If bParametrizingActive Then GetParametrizingTree()
        If Not bNotListRebuild Then AllListsRebuild(False, False)
    End Sub

    ''' <summary>The numbers of the CSS data logger channels: parameters 29800.. (four of every five numbers).</summary>
    Public Function GetParametersForCssConvert() As Integer()
        Dim lNumbers As New List(Of Integer)
        Dim lIndex As Integer
        For i As Integer = 0 To 39
            lIndex = GetParamIndexOfNumber(29800 + 5 * (i \ 4) + (i Mod 4))
            lNumbers.Add(If(lIndex > 0, CInt(Kommunikation.sParams(lIndex).fValue), 0))
        Next
        Return lNumbers.ToArray
    End Function

    ''' <summary>Copies the numbers of a list box's items (lines "Number ...") to the clipboard.</summary>
    Public Sub ListBoxCopyToClipboard(ByVal sObj As Object)
        Dim sText As New StringBuilder
        If TypeOf sObj Is ListBox Then
            For Each oItem As Object In CType(sObj, ListBox).Items
                sText.AppendLine(CStr(oItem))
            Next
        ElseIf TypeOf sObj Is C1.Win.C1FlexGrid.C1FlexGrid Then
            With CType(sObj, C1.Win.C1FlexGrid.C1FlexGrid)
                For lRow As Integer = .Rows.Fixed To .Rows.Count - 1
                    If .Rows(lRow).Selected Then sText.AppendLine(CStr(.Item(lRow, 0) & ""))
                Next
            End With
        End If
        If sText.Length > 0 Then Clipboard.SetText(sText.ToString)
    End Sub

#End Region

End Module

Partial Module MainModule

    ''' <summary>Date and time of the unit's clock (sRTC) as OLE date values fDate / fTime.</summary>
    Public Sub GetDateTime()
        Dim dDateTime As Date
        Try
            If wRTCType = RTCInfoStruct.RTCInfo_LongType Then
                dDateTime = New Date(1970, 1, 1).AddSeconds(sRTC.fUnixTimeStamp)
            Else
                dDateTime = New Date(CInt(sRTC.fYear), CInt(sRTC.fMonth), CInt(sRTC.fDay), CInt(sRTC.fHour), CInt(sRTC.fMinute), CInt(sRTC.fSecond))
            End If
            sRTC.fDate = dDateTime.Date.ToOADate
            sRTC.fTime = dDateTime.ToOADate - dDateTime.Date.ToOADate
        Catch ex As ArgumentOutOfRangeException
            sRTC.fDate = 0
            sRTC.fTime = 0
        End Try
    End Sub

End Module
