Option Strict Off
Option Explicit On

Partial Friend Class frmGovernorInfo

    ''' <summary>
    ''' Where frmPrint puts the print description: the page header (0) of the first page, in its
    ''' spanning row 4 below the address block (see RenderReport).
    ''' </summary>
    Private Enum PrintDest As Short
        Preview = 0
    End Enum

    ''' <summary>
    ''' Only the mode that PrintParams passes to frmPrint, together with PrintDest.Preview, is
    ''' declared here.
    ''' </summary>
    Private Enum PrintMode As Integer
        GetCopies = 4
    End Enum

    ''' <summary>Offset between a switch function number and its parameter number.</summary>
    Private Const kSwitchParamOffset As Integer = 2000

#Region "Parameter values"

    ''' <summary>
    ''' Returns the parameter's name. ParIndex returning 0 counts as "no such parameter", so index 0
    ''' of sParams is never read here and a missing number gives "".
    ''' </summary>
    Private Function ParName(ByVal lNumber As Integer) As String
        Dim lIndex As Integer = ParIndex(lNumber)
        If lIndex = 0 Then Return ""
        Return sParams(lIndex).sName
    End Function

    ''' <summary>The value of parameter lNumber as shown (with its unit), "" when it does not exist.</summary>
    Private Function ParText(ByVal lNumber As Integer) As String
        Dim lIndex As Integer = ParIndex(lNumber)
        If lIndex = 0 Then Return ""
        ' Trim removes the separating space when the unit is empty, so a unitless value has no
        ' trailing blank.
        Return Trim(GetParamFormat(lIndex, sParams(lIndex).fValue, True) & " " & sParams(lIndex).sUnit)
    End Function

    ''' <summary>
    ''' Appends one row to a growable table. ReDim Preserve sizes the array to wCount + 1 entries,
    ''' and wCount then becomes the row count. Callers therefore reach the row just added as index
    ''' wCount - 1. For example, the first call with wCount 0 creates sTable(0) and leaves wCount at
    ''' 1.
    ''' </summary>
    Private Sub AddTableRow(ByRef sTable() As ChannelTabStruct, ByRef wCount As Short, ByVal sChannel As String, ByVal lNumber As Integer, Optional ByVal sRange As String = "")
        ReDim Preserve sTable(wCount)
        sTable(wCount).sChannel = sChannel
        sTable(wCount).sNumber = CStr(lNumber)
        sTable(wCount).sName = ParName(lNumber)
        sTable(wCount).sRange = sRange
        wCount = CShort(wCount + 1)
    End Sub

#End Region

#Region "Unit and identification"

    ''' <summary>The channel counts, the versions and the serial number of the unit.</summary>
    Private Sub ShowGovernorInfo()
        lblShowADInputs.Text = CStr(wMaxAnalogInCount)
        lblShowTempInputs.Text = CStr(wMaxTempInCount)
        lblShowPWMInputs.Text = CStr(wMaxPWMInCount)
        lblShowFreqInputs.Text = CStr(wMaxFreqInCount)
        lblShowDigitalInputs.Text = CStr(wMaxDigitalInCount)
        lblShowDAOutputs.Text = CStr(wMaxAnalogOutCount)
        lblShowPWMOutputs.Text = CStr(wMaxPWMOutCount)
        lblShowDigitalOutputs.Text = CStr(wMaxDigitalOutCount)
        lblShowGovSystem.Text = sProperties.sSystemName
        ' The custom format prints a literal hyphen before the last two digits, so a hardware
        ' value of 305 shows as "3-05".
        lblShowHardVersion.Text = Format(sVersion.lHardware, "0\-00")
        lblShowSoftVersion.Text = sProperties.sSoftwareVersionName
        ' A user software version of 0 or less is shown blank rather than as "0".
        lblShowUserSoftVersion.Text = If(sVersion.lUserSoftware > 0, CStr(sVersion.lUserSoftware), "")
        lblShowBootSoftVersion.Text = ""
        With sHWIdent
            ' The serial number is shown here only when it is positive. ShowHWIdent writes its own
            ' serial label without that check.
            lblShowSerialNumber.Text = If(.lSerialNumber > 0, StringFillUp(CStr(.lSerialDateYearMonth), "0", 4) & "-" & StringFillUp(CStr(.lSerialNumber), "0", 5), "")
        End With
    End Sub

    ''' <summary>
    ''' The hardware identification (sHWIdent): serial number, production number, board number and
    ''' the hardware configuration values, as the identification window shows them.
    ''' </summary>
    Private Sub ShowHWIdent()
        Dim i As Integer
        With sHWIdent
            lblShowSerialNo.Text = StringFillUp(CStr(.lSerialDateYearMonth), "0", 4) & "-" & StringFillUp(CStr(.lSerialNumber), "0", 5)
            ' The production number needs at least five parts (indices 0 to 4). With fewer parts,
            ' or none, the label is cleared.
            If .lSerialPart IsNot Nothing AndAlso UBound(.lSerialPart) >= 4 Then
                lblShowPPSNo.Text = StringFillUp(CStr(.lSerialPart(0)), "0", 3) & "-" & StringFillUp(CStr(.lSerialPart(1)), "0", 2) & "-" &
                    StringFillUp(CStr(.lSerialPart(2)), "0", 3) & "-" &
                    If(.lSerialPart(3) < 10000, StringFillUp(CStr(.lSerialPart(3)), "0", 4), StringFillUp(CStr(.lSerialPart(3) - 10000), "0", 2)) &
                    If(Char.IsLetterOrDigit(Convert.ToChar(.lSerialPart(4) Mod 128)), Convert.ToChar(.lSerialPart(4) Mod 128).ToString, "0")
            Else
                lblShowPPSNo.Text = ""
            End If
            lblShowBoardNo.Text = StringFillUp(CStr(.lBoardDateYear), "0", 2) & "/" & StringFillUp(CStr(.lBoardDateWeek), "0", 2) & "-" & StringFillUp(CStr(.lBoardNumber), "0", 6)
            ' The loop runs over the labels, not the value list. Labels beyond the list's end, or
            ' all labels when there is no list, are blanked, and a value is written as hex, e.g.
            ' 255 gives "0xFF".
            For i = 0 To lblShowHWConfig.Count - 1
                If .sHWConfigResList.lValueList IsNot Nothing AndAlso i <= UBound(.sHWConfigResList.lValueList) Then
                    lblShowHWConfig(i).Text = "0x" & Hex(.sHWConfigResList.lValueList(i))
                Else
                    lblShowHWConfig(i).Text = ""
                End If
            Next i
        End With
    End Sub

#End Region

#Region "Switches and digital inputs"

    ''' <summary>
    ''' Collects the switch functions of the unit: the numbers of sSwitchNumberRange (default 810 to
    ''' 849, as the switch configuration takes them), whose parameters (number + 2000) hold the
    ''' digital input each function is assigned to.
    ''' </summary>
    Private Sub GetSwitchTab()
        Dim lRanges As New List(Of NumberPairStruct)
        Dim wCount As Integer = 0
        ' Only ranges with a start above 0 are kept. The default range is used when none remain.
        If sInOutInfo.sSwitchNumberRange IsNot Nothing Then lRanges.AddRange(sInOutInfo.sSwitchNumberRange.Where(Function(r) r.X > 0))
        If lRanges.Count = 0 Then lRanges.Add(New NumberPairStruct With {.X = 810, .Y = 849})
        ' The table is reset to one empty entry. When nothing is found, that entry has lNumber 0,
        ' and wMaxPESwitch stays 0, which is what both fill routines check.
        ReDim sAllSwitchTab(0)
        For Each oRange As NumberPairStruct In lRanges
            ' Function numbers are shifted to their parameters, so the default range 810 to 849 is
            ' searched as parameters 2810 to 2849. Numbers without a parameter are skipped.
            For lNumber As Integer = oRange.X + kSwitchParamOffset To oRange.Y + kSwitchParamOffset
                If ParIndex(lNumber) = 0 Then Continue For
                ReDim Preserve sAllSwitchTab(wCount)
                sAllSwitchTab(wCount).lNumber = lNumber
                sAllSwitchTab(wCount).wDINr = CShort(ParValue(lNumber))
                wCount += 1
            Next lNumber
        Next
        wMaxPESwitch = CShort(wCount)
    End Sub

    ''' <summary>Every switch function with its digital input and its current setting.</summary>
    Private Sub FillSwitchTable()
        If wMaxPESwitch = 0 Then Exit Sub
        For Each oSwitch As SwitchTab In sAllSwitchTab
            If oSwitch.lNumber = 0 Then Continue For
            ' The stored number is the shifted parameter number. An input of 0 shows as "-", and
            ' input 3 shows as "DI 3".
            AddTableRow(sSwitchTable, wMaxSwitchCount, If(oSwitch.wDINr > 0, "DI " & oSwitch.wDINr, "-"), oSwitch.lNumber)
            sSwitchTable(wMaxSwitchCount - 1).sActivity = ParText(oSwitch.lNumber)
            sSwitchTable(wMaxSwitchCount - 1).sCommChannel = ""
        Next
    End Sub

    ''' <summary>Each digital input with the switch functions assigned to it.</summary>
    Private Sub FillDigitalInTable()
        If wMaxPESwitch = 0 Then Exit Sub
        For wChannel As Integer = 1 To sInOutInfo.wMaxDigitalIn
            For Each oSwitch As SwitchTab In sAllSwitchTab
                ' Each input is matched against every switch, so a switch appears under each input
                ' it names. A switch with input 0, or with an input above wMaxDigitalIn, is not
                ' listed here.
                If oSwitch.lNumber > 0 And oSwitch.wDINr = wChannel Then AddTableRow(sDIChannelTable, wMaxDIChannelCount, "DI " & wChannel, oSwitch.lNumber)
            Next
        Next wChannel
    End Sub

#End Region

#Region "Inputs"

    ''' <summary>The channels of one input table (parameter numbers, 0 = no channel).</summary>
    Private Sub FillInTable(ByVal lTab() As Integer, ByVal sPrefix As String, ByVal eType As eIoType, ByVal wChannelOffset As Integer, ByVal bSensors As Boolean)
        If lTab Is Nothing Then Exit Sub
        For wChannel As Integer = 0 To UBound(lTab)
            If lTab(wChannel) <= 0 Then Continue For
            ' Channel numbers are 1-based plus the offset. With a fixed port layout and 8 analogue
            ' inputs, lTempInTab(0) is checked as channel 9.
            If Not IsChannelType(wChannel + 1 + wChannelOffset, eType) Then Continue For
            Dim lNumber As Integer = lTab(wChannel)
            ' With sensors assigned to channels, the sensor on this channel is shown.
            If bSensors And sInOutInfo.sSensorTab IsNot Nothing Then
                For Each oSensor As SensorStruct In sInOutInfo.sSensorTab
                    ' The loop does not stop at a match, so when several sensors name this
                    ' channel, the last one in sSensorTab decides the row's parameter.
                    If oSensor.lAssign > 0 AndAlso CInt(ParValue(oSensor.lAssign)) = wChannel + 1 + wChannelOffset Then lNumber = oSensor.lSensor
                Next
            End If
            ' The label uses the channel number without the offset, so the first temperature entry
            ' shows as "TI 1" even when it was checked as channel 9.
            AddTableRow(sADChannelTable, wMaxADChannelCount, sPrefix & " " & (wChannel + 1), lNumber)
        Next wChannel
    End Sub

    Private Sub FillOldADInTable()
        ' The "Old" routines pass False and keep the table's own parameter, while the "New" ones
        ' pass True and replace it with the assigned sensor.
        FillInTable(sInOutInfo.lAnalogInTab, "AI", eIoType.eIoAnalogIn, 0, False)
    End Sub

    Private Sub FillOldTempInTable()
        FillInTable(sInOutInfo.lTempInTab, "TI", eIoType.eIoTempIn, If(sProperties.bPortConfigurationVariable, 0, sInOutInfo.wMaxAnalogIn), False)
    End Sub

    Private Sub FillOldPWMInTable()
        FillInTable(sInOutInfo.lPWMInTab, "PWM", eIoType.eIoPWMIn, 0, False)
    End Sub

    Private Sub FillNewADInTable()
        FillInTable(sInOutInfo.lAnalogInTab, "AI", eIoType.eIoAnalogIn, 0, True)
    End Sub

    Private Sub FillNewTempInTable()
        FillInTable(sInOutInfo.lTempInTab, "TI", eIoType.eIoTempIn, If(sProperties.bPortConfigurationVariable, 0, sInOutInfo.wMaxAnalogIn), True)
    End Sub

    Private Sub FillNewPWMInTable()
        FillInTable(sInOutInfo.lPWMInTab, "PWM", eIoType.eIoPWMIn, 0, True)
    End Sub

    Private Sub FillNewFreqInTable()
        FillInTable(sInOutInfo.lFreqInTab, "FI", eIoType.eIoFreqIn, 0, True)
    End Sub

    ''' <summary>Sensors read over CAN (an in/out module index) instead of a channel of the unit.</summary>
    Private Sub FillNewCanInTable()
        If sInOutInfo.sSensorTab Is Nothing Then Exit Sub
        For Each oSensor As SensorStruct In sInOutInfo.sSensorTab
            ' Both the sensor and the module index must be positive. These rows go into the same
            ' table as the channel inputs, e.g. "CAN 2".
            If oSensor.lSensor > 0 And oSensor.lModulIndex > 0 Then AddTableRow(sADChannelTable, wMaxADChannelCount, "CAN " & oSensor.lModulIndex, oSensor.lSensor)
        Next
    End Sub

#End Region

#Region "Sensors"

    ''' <summary>One row per sensor: channel, range, substitute value and error hold.</summary>
    Private Sub FillSensorTable(ByVal sTab() As SensorStruct, ByVal wCount As Integer)
        If sTab Is Nothing Then Exit Sub
        ' The count is capped by the array length. With a count of 10 and six entries, only
        ' indices 0 to 5 are read.
        For i As Integer = 0 To Math.Min(wCount, sTab.Length) - 1
            With sTab(i)
                If .lSensor <= 0 Then Continue For
                ' The channel column holds the assignment parameter's displayed value. The range
                ' is built as "lower .. upper" from the two reference parameters.
                AddTableRow(sSensorTable, wMaxSensorCount, ParText(.lAssign), .lSensor, ParText(.lSensorURef) & " .. " & ParText(.lSensorORef))
                sSensorTable(wMaxSensorCount - 1).sSubst = ParText(.lSensorSubst)
                ' Any non-zero value of the error hold parameter counts as set.
                sSensorTable(wMaxSensorCount - 1).bErrorHold = (ParValue(.lErrorHold) <> 0)
            End With
        Next i
    End Sub

    Private Sub FillNewSensorTable()
        FillSensorTable(sInOutInfo.sSensorTab, sInOutInfo.wMaxSensorCount)
    End Sub

    Private Sub FillOldADSensorTable()
        FillSensorTable(sInOutInfo.sAnalogSensorTab, sInOutInfo.wMaxAnalogSensorCount)
    End Sub

    Private Sub FillOldTempSensorTable()
        FillSensorTable(sInOutInfo.sTempSensorTab, sInOutInfo.wMaxTempSensorCount)
    End Sub

    Private Sub FillOldPWMSensorTable()
        FillSensorTable(sInOutInfo.sPWMSensorTab, sInOutInfo.wMaxPWMSensorCount)
    End Sub

#End Region

#Region "Outputs"

    ''' <summary>One row per output parameter with its current value.</summary>
    Private Sub FillOutTable(ByVal lTab() As Integer, ByVal sPrefix As String, ByVal eType As eIoType)
        If lTab Is Nothing Then Exit Sub
        For wChannel As Integer = 0 To UBound(lTab)
            If lTab(wChannel) <= 0 Then Continue For
            If Not IsChannelType(wChannel + 1, eType) Then Continue For
            ' The range column carries the output parameter's current value text. Output channels
            ' take no offset.
            AddTableRow(sDAChannelTable, wMaxDAChannelCount, sPrefix & " " & (wChannel + 1), lTab(wChannel), ParText(lTab(wChannel)))
            ' Rows from this routine are always marked not inverted.
            sDAChannelTable(wMaxDAChannelCount - 1).bInvers = False
        Next wChannel
    End Sub

    Private Sub FillAnalogOutTable()
        FillOutTable(sInOutInfo.lAnalogOutTab, "AO", eIoType.eIoAnalogOut)
    End Sub

    Private Sub FillPWMOutTable()
        FillOutTable(sInOutInfo.lPWMOutTab, "PWM", eIoType.eIoPWMOut)
    End Sub

    ''' <summary>
    ''' The digital outputs: the parameter each output follows (its assignment parameter from
    ''' lDigitalOutOutputStart), the bit mask (from lDigitalOutMaskStart) when the unit has masks.
    ''' </summary>
    Private Sub FillDigitalOutTable()
        Dim lAssign As Integer
        With sInOutInfo
            If .lDigitalOutOutputStart <= 0 Then Exit Sub
            For wOutput As Integer = 0 To .wMaxDigitalOut - 1
                If Not IsChannelType(wOutput + 1, eIoType.eIoBinaryOut) Then Continue For
                ' Assignment parameters are consecutive from lDigitalOutOutputStart. Output DO 1
                ' reads the start parameter itself, and DO 2 reads start + 1.
                lAssign = CInt(ParValue(.lDigitalOutOutputStart + wOutput))
                ' A negative assignment names the same parameter as its absolute value. The sign
                ' only selects the activity text set below.
                AddTableRow(sDOChannelTable, wMaxDOChannelCount, "DO " & (wOutput + 1), Math.Abs(lAssign))
                If .lDigitalOutMaskStart > 0 AndAlso ParIndex(.lDigitalOutMaskStart + wOutput) > 0 Then
                    ' bUseMask is set once any output has a mask parameter and is not cleared in
                    ' this routine.
                    bUseMask = True
                    ' The mask is converted to a whole number before it becomes text, so a stored
                    ' 15.0 shows as "15".
                    sDOChannelTable(wMaxDOChannelCount - 1).sRange = CStr(CLng(ParValue(.lDigitalOutMaskStart + wOutput)))
                End If
                sDOChannelTable(wMaxDOChannelCount - 1).sActivity = If(lAssign < 0, sLanguage(344), "")
            Next wOutput
        End With
    End Sub

#End Region

End Class
