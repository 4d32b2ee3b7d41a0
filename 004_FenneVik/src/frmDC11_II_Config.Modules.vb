Imports C1.Win.C1FlexGrid

Partial Friend Class frmDC11_II_Config

    ''' <summary>
    ''' One row per channel: port, terminal, measured value, functional name and the function set
    ''' (parameter kDC11_II_ConfigBase + channel). A channel the unit lacks is shown locked.
    ''' </summary>
    Private Sub InitModules()
        Dim sTerminal() As String = kTerminalAssign.Split(";"c)
        Dim lRow, lFunction As Integer

        With flxGrd
            .BeginUpdate()
            .Rows.Count = 1
            For wChannel As Integer = 0 To lDC11_II_Max_IoChannels - 1
                With sFunction(wChannel)
                    .wIoRelativeChannelNo = CShort(wChannel)
                    .bMainChannel = True
                    .bSecondChannel = False
                    .bChannelOk = NumberExist(kDC11_II_ConfigBase + wChannel, kMaxLevel)
                    .lConfigs = GetChannelConfigs(kDC11_II_ConfigBase, wChannel, UBound(sDC11_II_ChannelTypes))
                End With
                lFunction = GetChannelFunction(kDC11_II_ConfigBase, wChannel, UBound(sDC11_II_ChannelTypes))
                .Rows.Count += 1
                lRow = .Rows.Count - 1
                .Rows(lRow).UserData = wChannel
                .Item(lRow, eColsName.Port) = "IO " & CStr(wChannel + 1)
                .Item(lRow, eColsName.Pin) = CStr(wChannel + 1)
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
        flxGrd.Item(lRow, eColsName.Value) = GetChannelTypeValueText(kDC11_II_ConfigBase, CInt(flxGrd.Rows(lRow).UserData), UBound(sDC11_II_ChannelTypes), lDC11_II_ChannelTypes, lMeasOParamNo)
    End Sub

    ''' <summary>
    ''' The functions of a second channel, which shares its terminal with the main channel before
    ''' it: its own while the main channel is not used, else only "Not Available".
    ''' </summary>
    Private Function GetChannelBConfig(ByVal lChannel As Integer) As Integer()
        If IsMainChannelUsed(kDC11_II_ConfigBase, lChannel, UBound(sDC11_II_ChannelTypes)) Then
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
                If bDC11_II_ConfigActive Then InitModules()
        End Select
        flxGrd.Enabled = bFullAccess
        tmrUpdate.Enabled = bOnline
    End Sub

End Class
