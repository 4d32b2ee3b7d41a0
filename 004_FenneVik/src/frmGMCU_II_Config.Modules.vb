Imports C1.Win.C1FlexGrid

Partial Friend Class frmGMCU_II_Config

    ''' <summary>
    ''' One row per channel: index, type (the function's name), pin, value and the function set
    ''' (parameter kGMCU_II_ConfigBase + channel).
    ''' </summary>
    Private Sub InitModules()
        Dim sPin() As String = kPinAssign.Split(";"c)
        Dim lRow As Integer

        With flxConfigGrid
            .BeginUpdate()
            .Rows.Count = 1
            For wChannel As Integer = 0 To kGMCU_II_Max_IoChannels - 1
                With sFunction(wChannel)
                    .wIoRelativeChannelNo = wChannel
                    .bMainChannel = True
                    .bSecondChannel = False
                    .bChannelOk = NumberExist(kGMCU_II_ConfigBase + wChannel, kMaxLevel)
                    .lConfigs = GetChannelConfigs(kGMCU_II_ConfigBase, wChannel, UBound(sGMCU_II_ChannelTypes))
                End With
                .Rows.Count += 1
                lRow = .Rows.Count - 1
                .Rows(lRow).UserData = wChannel
                .Item(lRow, eColsName.Index) = CStr(wChannel + 1)
                If wChannel <= UBound(sPin) Then .Item(lRow, eColsName.Pin) = sPin(wChannel)
            Next wChannel
            lUsedRows = .Rows.Count - 1
            .EndUpdate()
        End With
        CheckAllPorts()
    End Sub

    ''' <summary>Shows type, function and value of the channel in row lRow; a channel the unit lacks is shown italic.</summary>
    Private Sub CheckPort(ByVal lRow As Integer)
        Dim wChannel, lFunction As Integer

        If lRow < 1 Or lRow > lUsedRows Then Exit Sub
        With flxConfigGrid
            wChannel = CInt(.Rows(lRow).UserData)
            lFunction = GetChannelFunction(kGMCU_II_ConfigBase, wChannel, UBound(sGMCU_II_ChannelTypes))
            .Item(lRow, eColsName.Type) = If(lFunction = 0, "", sGMCU_II_ChannelTypes(lFunction))
            .Item(lRow, eColsName.Funktion) = GetDescription(lFunction, wChannel)
            .Item(lRow, eColsName.Value) = GetChannelTypeValueText(kGMCU_II_ConfigBase, wChannel, UBound(sGMCU_II_ChannelTypes), lGMCU_II_ChannelTypes, lMeasOParamNo)
            If Not sFunction(wChannel).bChannelOk Then
                Dim st As CellStyle = .Styles("Italic")
                If st Is Nothing Then
                    st = .Styles.Add("Italic", .Styles.Normal)
                    st.Font = New Font(.Font, FontStyle.Italic)
                End If
                .SetCellStyle(lRow, eColsName.Funktion, st)
            End If
        End With
    End Sub

    ''' <summary>One row per tick, in turn.</summary>
    Private Sub UpdateValues()
        Static lRow As Integer
        If lRow >= lUsedRows Then lRow = 1 Else lRow += 1
        CheckPort(lRow)
    End Sub

    ''' <summary>
    ''' The functions of a second channel, which shares its pin with the main channel before it:
    ''' its own while the main channel is not used, else only "Not Available".
    ''' </summary>
    Private Function GetChannelBConfig(ByVal lChannel As Integer) As Integer()
        If IsMainChannelUsed(kGMCU_II_ConfigBase, lChannel, UBound(sGMCU_II_ChannelTypes)) Then
            Return New Integer() {0}
        End If
        Return sFunction(lChannel).lConfigs
    End Function

    ''' <summary>Functions are chosen with full access only; a new definition or version closes the window.</summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Select Case eStatus
            Case Kommunikation.eCommStatus.eVersionChange, Kommunikation.eCommStatus.eChangeParDef
                Me.Close()
            Case Kommunikation.eCommStatus.eChangeToOnline, Kommunikation.eCommStatus.eParamsChanged, Kommunikation.eCommStatus.eVersionChangeParamsLoaded
                If bGMCU_II_ConfigActive Then InitModules()
        End Select
        flxConfigGrid.Enabled = bFullAccess
        tmrUpdate.Enabled = bOnline
    End Sub

End Class
