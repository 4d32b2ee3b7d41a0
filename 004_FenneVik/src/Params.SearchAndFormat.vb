Partial Module Params

    ''' <summary>
    ''' The next parameter number after lNumber (bForward) or before it that exists up to the
    ''' current level; wSearchMask 2 looks only at parameters in the mask. At the end of the table
    ''' the search starts again from the other end and bSearchBack tells so. lNumber itself when
    ''' nothing else is found.
    ''' </summary>
    Public Function SearchNextNumber(ByVal lNumber As Integer, ByVal bForward As Boolean, ByRef bSearchBack As Boolean, ByVal wSearchMask As Short) As Integer
        Dim lBest As Integer = -1
        Dim lWrap As Integer = -1
        bSearchBack = False
        For i As Integer = 1 To UBound(Kommunikation.sParams)
            Dim oParam As Kommunikation.Parameter = Kommunikation.sParams(i)
            If oParam Is Nothing OrElse oParam.lNumber <= 0 OrElse oParam.wLevel > wAktLevel Then Continue For
            If wSearchMask = 2 And Not oParam.bParamInMask Then Continue For
            If bForward Then
                If oParam.lNumber > lNumber And (lBest = -1 Or oParam.lNumber < lBest) Then lBest = oParam.lNumber
                If lWrap = -1 Or oParam.lNumber < lWrap Then lWrap = oParam.lNumber
            Else
                If oParam.lNumber < lNumber And (lBest = -1 Or oParam.lNumber > lBest) Then lBest = oParam.lNumber
                If lWrap = -1 Or oParam.lNumber > lWrap Then lWrap = oParam.lNumber
            End If
        Next
        If lBest <> -1 Then Return lBest
        If lWrap <> -1 Then
            bSearchBack = True
            Return lWrap
        End If
        Return lNumber
    End Function

    ''' <summary>GetParamFormat for the dashboard, which names a parameter by its number.</summary>
    Public Function GetParamDBFormat(ByVal lNumber As Integer, ByVal fValue As Double, ByVal bDescription As Boolean) As String
        Return GetParamFormat(GetParamIndexOfNumber(lNumber), fValue, bDescription)
    End Function

    ''' <summary>The dashboard's parameter table: the parameters of the definition up to the current level.</summary>
    Public Sub MakeParamClass()
        Dim oList As New List(Of HwParameters.Parameter)
        If Kommunikation.sParams IsNot Nothing Then
            For i As Integer = 1 To UBound(Kommunikation.sParams)
                If Kommunikation.sParams(i) IsNot Nothing AndAlso Kommunikation.sParams(i).wLevel <= wAktLevel Then
                    ' The dashboard's lists and combo boxes offer the value descriptions as (value, text).
                    Dim sTexts() As String = GetParValDescription(Kommunikation.sParams(i).lParValDescriptionIndex)
                    Kommunikation.sParams(i).ParPossibleValues = New System.Collections.ObjectModel.Collection(Of KeyValuePair(Of Integer, String))
                    For j As Integer = 0 To UBound(sTexts)
                        If Not String.IsNullOrEmpty(sTexts(j)) Then Kommunikation.sParams(i).ParPossibleValues.Add(New KeyValuePair(Of Integer, String)(j, sTexts(j)))
                    Next
                    oList.Add(Kommunikation.sParams(i))
                End If
            Next
        End If
        sParamClass.ParameterCollection = oList
        sParamClass.wLanguageIndex = wLanguageIndex
    End Sub

    ''' <summary>Number format of scale labels with the spacing fDelta: as many decimals as the spacing needs ("0", "0.0", "0.00", ...).</summary>
    Public Function GetScaleFormat(ByVal fDelta As Double) As String
        Dim wDecimals As Integer = 0
        fDelta = Math.Abs(fDelta)
        While wDecimals < 6 AndAlso fDelta > 0 AndAlso Math.Abs(fDelta * 10 ^ wDecimals - Math.Round(fDelta * 10 ^ wDecimals)) > 0.000001
            wDecimals += 1
        End While
        Return If(wDecimals = 0, "0", "0." & New String("0"c, wDecimals))
    End Function

    ''' <summary>Composite format ("{0:0.00}") of the parameter lIndex for String.Format, as the print tables use it.</summary>
    Public Function GetParamFormatC1(ByVal lIndex As Integer, ByVal fValue As Double, ByVal bDescription As Boolean) As String
        If lIndex <= 0 Or lIndex > UBound(Kommunikation.sParams) Then Return "{0}"
        If String.IsNullOrEmpty(Kommunikation.sParams(lIndex).sFormat) Then Return "{0}"
        Return "{0:" & Kommunikation.sParams(lIndex).sFormat & "}"
    End Function

End Module


Partial Module MainModule

    ''' <summary>
    ''' Checks a key typed into a value box of parameter lNumber (sText with the selection
    ''' iSelStart/iSelLength is the box): gives the key back when the value can take it, else 0.
    ''' Control keys always pass; digits; a minus at the start when the minimum is negative; one
    ''' decimal point when the parameter has decimals; hex digits for hex parameters; any
    ''' printable character for text parameters.
    ''' </summary>
    Public Function GetKeyParValue(ByVal iKeyAscii As Integer, ByVal sText As String, ByVal iSelStart As Integer, ByVal iSelLength As Integer, ByVal lNumber As Integer) As Integer
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        Dim cKey As Char = ChrW(iKeyAscii)
        Dim sRest As String = sText & ""
        If iSelStart >= 0 AndAlso iSelStart <= sRest.Length Then sRest = sRest.Remove(iSelStart, Math.Min(Math.Max(0, iSelLength), sRest.Length - iSelStart))
        If Char.IsControl(cKey) Then Return iKeyAscii
        If lIndex = 0 Then Return If(Char.IsDigit(cKey), iKeyAscii, 0)
        With Kommunikation.sParams(lIndex)
            If .bText Then Return If(HwParameters.Parameters.IsCharForTextParameterValid(cKey), iKeyAscii, 0)
            If .bHexValue Then Return If(Uri.IsHexDigit(cKey), AscW(Char.ToUpper(cKey)), 0)
            If Char.IsDigit(cKey) Then Return iKeyAscii
            If cKey = "-"c Then Return If(.fParMin < 0 And iSelStart <= 0 And Not sRest.Contains("-"), iKeyAscii, 0)
            If cKey = "."c Or cKey = ","c Then Return If(.fNk > 1 And Not (sRest.Contains(".") Or sRest.Contains(",")), iKeyAscii, 0)
        End With
        Return 0
    End Function

    ''' <summary>Table index of parameter lNumber; 0 for no number (0 or below) or when it does not exist.</summary>
    Public Function ParIndex(ByVal lNumber As Integer) As Integer
        If lNumber <= 0 Then Return 0
        Return GetParamIndexOfNumber(lNumber)
    End Function

    ''' <summary>Value of parameter lNumber; 0 when it does not exist.</summary>
    Public Function ParValue(ByVal lNumber As Integer) As Double
        Dim lIndex As Integer = ParIndex(lNumber)
        If lIndex = 0 Then Return 0
        Return sParams(lIndex).fValue
    End Function

    ''' <summary>fParMax (bMax) or fParMin of parameter lNumber; 0 when it does not exist.</summary>
    Public Function ParamLimit(ByVal lNumber As Integer, ByVal bMax As Boolean) As Double
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return 0
        Return If(bMax, sParams(lIndex).fParMax, sParams(lIndex).fParMin)
    End Function

    ''' <summary>Grid line spacing for a scale from min to max (about 15 lines: 1, 2 or 5 times a power of ten).</summary>
    Public Function GetGridDelta(ByVal min As Double, ByVal max As Double) As Double
        Return GetGridDelta(min, max, 15)
    End Function

    ''' <summary>Grid line spacing for a scale from min to max with about wLines lines: 1, 2 or 5 times a power of ten.</summary>
    Public Function GetGridDelta(ByVal min As Double, ByVal max As Double, ByVal wLines As Integer) As Double
        If wLines <= 0 Then wLines = 15
        Dim fFactor As Double = (max - min) / wLines
        If fFactor <= 0 Or Double.IsNaN(fFactor) Or Double.IsInfinity(fFactor) Then Return 0
        Dim potence As Double = 10 ^ Math.Floor(Math.Log10(fFactor) + 1)
        fFactor = Fix(fFactor / potence * 1000) / 1000
        If fFactor <= 0.1 Then
            Return 1 / 10 * potence
        ElseIf fFactor <= 0.2 Then
            Return 2 / 10 * potence
        ElseIf fFactor <= 0.5 Then
            Return 5 / 10 * potence
        Else
            Return 1 * potence
        End If
    End Function

End Module
