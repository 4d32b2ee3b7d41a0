Imports C1.Win.C1FlexGrid

Partial Friend Class frmHPCV_Config

    ''' <summary>
    ''' One row per channel: port, pin, terminal, measured value, functional name and the function
    ''' set (parameter kHPCV_ConfigBase + channel). A channel the unit lacks is shown locked.
    ''' </summary>
    Private Sub InitModules()
        Dim sPin() As String = kPinAssign.Split(";"c)
        Dim sTerminal() As String = kTerminalAssign.Split(";"c)
        Dim lRow, lFunction As Integer

        With flxGrd
            .BeginUpdate()
            .Rows.Count = 1
            For wChannel As Integer = 0 To lHPCV_Max_IoChannels - 1
                With sFunction(wChannel)
                    .wIoRelativeChannelNo = CShort(wChannel)
                    .bMainChannel = True
                    .bSecondChannel = False
                    .bChannelOk = NumberExist(kHPCV_ConfigBase + wChannel, kMaxLevel)
                    .lConfigs = GetChannelConfigs(kHPCV_ConfigBase, wChannel, UBound(sHPCV_ChannelTypes))
                End With
                lFunction = GetChannelFunction(kHPCV_ConfigBase, wChannel, UBound(sHPCV_ChannelTypes))
                .Rows.Count += 1
                lRow = .Rows.Count - 1
                .Rows(lRow).UserData = wChannel
                .Item(lRow, eColsName.Port) = "IO " & CStr(wChannel + 1)
                If wChannel <= UBound(sPin) Then .Item(lRow, eColsName.Pin) = sPin(wChannel)
                If wChannel <= UBound(sTerminal) Then .Item(lRow, eColsName.Terminal) = sTerminal(wChannel)
                .Item(lRow, eColsName.Info) = GetFunctionalChannelDescription(wChannel, lFunction)
                .Item(lRow, eColsName.Function) = GetDescription(lFunction, wChannel)
                If Not sFunction(wChannel).bChannelOk And Not cStyleItalic Is Nothing Then .SetCellStyle(lRow, eColsName.Function, cStyleItalic)
            Next wChannel
            lUsedRows = .Rows.Count - 1
            .EndUpdate()
        End With
        ShowAllValues()
    End Sub

    ''' <summary>The measured value of the channel in row lRow for the function it has.</summary>
    Private Sub ShowMeasurmentValue(ByVal lRow As Integer)
        If lRow < 1 Or lRow > lUsedRows Then Exit Sub
        flxGrd.Item(lRow, eColsName.Value) = GetChannelTypeValueText(kHPCV_ConfigBase, CInt(flxGrd.Rows(lRow).UserData), UBound(sHPCV_ChannelTypes), lHPCV_ChannelTypes, lMeasOParamNo)
    End Sub

    ''' <summary>
    ''' The functions of a second channel, which shares its terminal with the main channel before
    ''' it: its own while the main channel is not used, else only "Not Available".
    ''' </summary>
    Private Function GetChannelBConfig(ByVal lChannel As Integer) As Integer()
        If IsMainChannelUsed(kHPCV_ConfigBase, lChannel, UBound(sHPCV_ChannelTypes)) Then
            Return New Integer() {0}
        End If
        Return sFunction(lChannel).lConfigs
    End Function

    ''' <summary>Functions are chosen with full access only; a new definition or version closes the window.</summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Select Case eStatus
            Case eCommStatus.eVersionChange, eCommStatus.eChangeParDef
                Me.Close()
            Case eCommStatus.eChangeToOnline, eCommStatus.eParamsChanged, eCommStatus.eVersionChangeParamsLoaded
                If bHPCV_ConfigActive Then InitModules()
        End Select
        flxGrd.Enabled = bFullAccess
        tmrUpdate.Enabled = bOnline
    End Sub

End Class
