Option Strict Off
Option Explicit On
''' <summary>
''' The parameter data of the hand programmer transfer. A data set is the parameters of one list
''' as entries "number (word), value": version 200 sends the internal value as a word, later
''' versions as a long. HP_SendParamList sends "length (word, data + 2), entries" and
''' HP_SendParam appends the checksum; the reply to 0x3E has the same layout.
''' </summary>
Partial Module Handprogrammer

    ''' <summary>Takes over the entries of a version 200 data set (lBytes bytes after the length word).</summary>
    Private Sub HP_ExtractDataSetHP2(ByVal lBytes As Integer)
        HP_ExtractDataSet(lBytes, 4, False)
    End Sub

    ''' <summary>Takes over the entries of a version 300/301 data set (lBytes bytes after the length word).</summary>
    Private Sub HP_ExtractDataSetHP3(ByVal lBytes As Integer)
        HP_ExtractDataSet(lBytes, 6, True)
    End Sub

    ''' <summary>
    ''' Every entry of a known parameter gets its value and joins the mask (the loaded set is
    ''' shown as the mask); lLoadedParams counts them. The checksum word after the data is read.
    ''' </summary>
    Private Sub HP_ExtractDataSet(ByVal lBytes As Integer, ByVal wEntryLength As Integer, ByVal bLongValue As Boolean)
        Dim lNumber, lValue, lIndex As Integer
        Dim lEntry As Integer

        For lEntry = 1 To lBytes \ wEntryLength
            lNumber = ReadWord()
            If bLongValue Then lValue = ReadLong() Else lValue = ReadWord()
            lIndex = GetParamIndexOfNumber(lNumber)
            If lIndex > 0 Then
                sParams(lIndex).lUnValue = lValue
                Kommunikation.NormValue(sParams(lIndex))
                sParams(lIndex).bParamInMask = True
                lLoadedParams = lLoadedParams + 1
            End If
        Next lEntry
        For lEntry = 1 To lBytes Mod wEntryLength
            Call ReadByte()
        Next lEntry
        Call ReadWord()
    End Sub

    ''' <summary>
    ''' Sends the parameters of list wList up to the current level (with eSaveSelection only those
    ''' in the mask); True when the hand programmer acknowledged.
    ''' </summary>
    Private Function HP_SendParamList(ByVal wList As Short, ByVal wSaveMode As Short) As Boolean
        Dim sData As New System.Text.StringBuilder
        Dim lCount As Integer

        For i As Integer = 1 To UBound(sParams)
            If sParams(i) Is Nothing Then Continue For
            With sParams(i)
                If .wListNumber <> wList Or .wLevel > wAktLevel Then Continue For
                If wSaveMode = eSaveModes.eSaveSelection And Not .bParamInMask Then Continue For
                sData.Append(ChrB(GetLow(.lNumber)) & ChrB(GetHigh(.lNumber)))
                If sHPVersion.wVersion = 200 Then
                    sData.Append(ChrB(GetLow(.lUnValue)) & ChrB(GetHigh(.lUnValue)))
                Else
                    sData.Append(ChrB(GetLow(.lUnValue)) & ChrB(GetHigh(.lUnValue)) & ChrB(GetLow(.lUnValue >> 16)) & ChrB(GetHigh(.lUnValue >> 16)))
                End If
            End With
        Next i
        lCount = LenB(sData.ToString) + 2
        HP_SendParamList = HP_SendParam(ChrB(GetLow(lCount)) & ChrB(GetHigh(lCount)) & sData.ToString)
    End Function

    ''' <summary>
    ''' Limit parameters: a parameter with a minimum or maximum reference (lParNoMinRef,
    ''' lParNoMaxRef) has variable limits, and the referenced parameters are marked as limit
    ''' references.
    ''' </summary>
    Private Sub MakeVariableLimitParams()
        Dim lIndex As Integer
        For i As Integer = 1 To UBound(sParams)
            If sParams(i) Is Nothing Then Continue For
            With sParams(i)
                .bVarLimit = (.lParNoMinRef > 0 Or .lParNoMaxRef > 0)
                For Each lRef As Integer In {.lParNoMinRef, .lParNoMaxRef}
                    lIndex = GetParamIndexOfNumber(lRef)
                    If lRef > 0 And lIndex > 0 Then sParams(lIndex).bVarLimitRef = True
                Next
            End With
        Next i
    End Sub

    ''' <summary>Parameters with variable limits take them from the values of their reference parameters.</summary>
    Private Sub MakeVariableLimits()
        Dim lIndex As Integer
        For i As Integer = 1 To UBound(sParams)
            If sParams(i) Is Nothing OrElse Not sParams(i).bVarLimit Then Continue For
            With sParams(i)
                lIndex = GetParamIndexOfNumber(.lParNoMinRef)
                If .lParNoMinRef > 0 And lIndex > 0 Then .fParMin = sParams(lIndex).fValue
                lIndex = GetParamIndexOfNumber(.lParNoMaxRef)
                If .lParNoMaxRef > 0 And lIndex > 0 Then .fParMax = sParams(lIndex).fValue
            End With
        Next i
    End Sub

End Module
