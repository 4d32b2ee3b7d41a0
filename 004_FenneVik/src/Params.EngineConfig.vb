Partial Module Params

    ''' <summary>
    ''' Builds sEngineConfigs from the value texts of the engine configuration parameter (9):
    ''' every text of the form "firing order t/ angle-angle-..." is one configuration, its value the
    ''' configuration number, the angles (one per cylinder, in cylinder order) its firing angles.
    ''' </summary>
    Public Sub GetEngineConfigVers(Optional ByVal lParamNumber As Integer = 9)
        Dim lIndex As Integer = GetParamIndexOfNumber(lParamNumber)
        Dim sText() As String
        Dim sAngles() As String
        Dim fAngles() As Double
        Dim wValue, i, iPos As Integer

        sEngineConfigs = New List(Of EngineConfigType)
        bEngineConfigInit = True
        If lIndex = 0 Then Exit Sub
        If sParams(lIndex).lParValDescriptionIndex = 0 Then Exit Sub
        sText = GetParValDescription(sParams(lIndex).lParValDescriptionIndex)
        If sText Is Nothing Then Exit Sub

        For wValue = 0 To UBound(sText)
            iPos = InStr(sText(wValue) & "", "t/")
            If iPos > 0 Then
                sAngles = Mid(sText(wValue), iPos + 2).Split("-"c)
                ReDim fAngles(UBound(sAngles))
                For i = 0 To UBound(sAngles)
                    fAngles(i) = Val(Trim(sAngles(i)))
                Next i
                sEngineConfigs.Add(New EngineConfigType(CShort(wValue), CShort(sAngles.Length), fAngles, "0.#"))
            End If
        Next wValue
    End Sub

    ''' <summary>
    ''' Index in sEngineConfigs of the configuration whose number is fValue (the value of
    ''' parameter lParamNumber), searched from wStartIndex; -1 when there is none.
    ''' </summary>
    Public Function GetEngineConfigNum(ByVal fValue As Double, ByVal lParamNumber As Integer, ByVal wStartIndex As Integer) As Integer
        Dim i As Integer

        If Not bEngineConfigInit Or sEngineConfigs Is Nothing Then GetEngineConfigVers(lParamNumber)
        For i = wStartIndex To sEngineConfigs.Count - 1
            If sEngineConfigs.Item(i).wConfigNum = CInt(fValue) Then Return i
        Next i
        Return -1
    End Function

    ''' <summary>
    ''' Sets unit and limits of every parameter to the unit system chosen (bParamUnitAngloAmerican:
    ''' MakeNewUnit, else the original unit and limits), recomputes the shown values and range
    ''' texts and, with bRebuildLists, shows them in the lists again (rebuilt where a unit changed).
    ''' </summary>
    Public Sub ChangeParamRangeAndUnit(ByVal bRebuildLists As Boolean, ByVal bNoRound As Boolean)
        Dim i As Integer
        Dim bNewDescription As Boolean
        Dim bUnitChanged As Boolean

        If sParams Is Nothing Then Exit Sub
        For i = 1 To UBound(sParams)
            If Not sParams(i) Is Nothing Then
                With sParams(i)
                    If bParamUnitAngloAmerican Then
                        MakeNewUnit(sParams(i), bNewDescription)
                        bUnitChanged = bUnitChanged Or bNewDescription
                    ElseIf .sOriginalUnit <> "" And .sUnit <> .sOriginalUnit Then
                        .sUnit = .sOriginalUnit
                        .fParMin = .fOriginalParMin
                        .fParMax = .fOriginalParMax
                        bUnitChanged = True
                    End If
                End With
                Kommunikation.NormValue(sParams(i), bNoRound)
                MakeParamDescription(i)
            End If
        Next i
        If bRebuildLists And bUnitChanged Then
            AllListsRebuild(False, False)
        ElseIf bRebuildLists Then
            AllValuesRebuild()
        End If
    End Sub

End Module
