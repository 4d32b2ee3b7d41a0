''' <summary>
''' What the channel configuration windows of the I/O modules (frmDC11_II_Config,
''' frmGMCU_II_Config, frmHPCV_Config) share: the function of channel n (0-based) is the value of
''' parameter ConfigBase + n; the functions it may take are the values that parameter's limits
''' allow (and the type list names); a measured value is read from the unit while online.
''' </summary>
Module modIoChannelConfig

    ''' <summary>The function set for channel wChannel (0 when the unit has no such parameter or the value is unknown).</summary>
    Public Function GetChannelFunction(ByVal lConfigBase As Integer, ByVal wChannel As Integer, ByVal wMaxType As Integer) As Integer
        Dim lIndex As Integer = GetParamIndexOfNumber(lConfigBase + wChannel)
        Dim lValue As Integer
        If lIndex = 0 Then Return 0
        lValue = CInt(sParams(lIndex).fValue)
        If lValue < 0 Or lValue > wMaxType Then Return 0
        Return lValue
    End Function

    ''' <summary>The functions channel wChannel may take: its parameter's range within the type list ({0} without the parameter).</summary>
    Public Function GetChannelConfigs(ByVal lConfigBase As Integer, ByVal wChannel As Integer, ByVal wMaxType As Integer) As Integer()
        Dim lIndex As Integer = GetParamIndexOfNumber(lConfigBase + wChannel)
        Dim lConfigs As New List(Of Integer)
        If lIndex = 0 Then Return New Integer() {0}
        For lValue As Integer = Math.Max(0, CInt(sParams(lIndex).fParMin)) To Math.Min(wMaxType, CInt(sParams(lIndex).fParMax))
            lConfigs.Add(lValue)
        Next
        If lConfigs.Count = 0 Then lConfigs.Add(0)
        Return lConfigs.ToArray
    End Function

    ''' <summary>The measured value lNumber (read from the unit while online) with its unit; "" without it.</summary>
    Public Function GetChannelMeasValueText(ByVal lNumber As Integer) As String
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lNumber <= 0 Or lIndex = 0 Then Return ""
        If bOnline Then Kommunikation.GetValue(lNumber, False)
        Return Trim(GetParamFormat(lIndex, sParams(lIndex).fValue, True) & " " & sParams(lIndex).sUnit)
    End Function

    ''' <summary>
    ''' The measured value of channel wChannel for the function it has: lChannelTypes gives the
    ''' column of lMeasOParamNo for that function (below 0: none); "" without one.
    ''' </summary>
    Public Function GetChannelTypeValueText(ByVal lConfigBase As Integer, ByVal wChannel As Integer, ByVal wMaxType As Integer, ByVal lChannelTypes() As Integer, ByVal lMeasOParamNo(,) As Integer) As String
        Dim lType As Integer = lChannelTypes(GetChannelFunction(lConfigBase, wChannel, wMaxType))
        If lType < 0 Or wChannel > lMeasOParamNo.GetUpperBound(0) Then Return ""
        Return GetChannelMeasValueText(lMeasOParamNo(wChannel, lType))
    End Function

    ''' <summary>True when the main channel before a second channel lChannel is used (then the second offers only "Not Available").</summary>
    Public Function IsMainChannelUsed(ByVal lConfigBase As Integer, ByVal lChannel As Integer, ByVal wMaxType As Integer) As Boolean
        Return lChannel > 0 AndAlso GetChannelFunction(lConfigBase, lChannel - 1, wMaxType) <> 0
    End Function

End Module
