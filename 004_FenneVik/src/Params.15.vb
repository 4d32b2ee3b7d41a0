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
                If Kommunikation.sParams(i) IsNot Nothing AndAlso Kommunikation.sParams(i).wLevel <= wAktLevel Then oList.Add(Kommunikation.sParams(i))
            Next
        End If
        sParamClass.ParameterCollection = oList
        sParamClass.wLanguageIndex = wLanguageIndex
    End Sub

End Module

Partial Module MainModule

    ''' <summary>Grid line spacing for a scale from min to max (about 15 lines: 1, 2 or 5 times a power of ten).</summary>
    Public Function GetGridDelta(ByVal min As Double, ByVal max As Double) As Double
        Dim fFactor As Double = (max - min) / 15
        If fFactor <= 0 Or Double.IsNaN(fFactor) Or Double.IsInfinity(fFactor) Then Return 0
        Dim potence As Double = 10 ^ Fix(Math.Log10(fFactor) + 1)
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
