Option Strict Off
Option Explicit On

Partial Friend Class frmConfigInputs

    ''' <summary>Time of the last reading in MainLoop.</summary>
    Private dLastInputRead As Date = Date.MinValue

    Public Sub SetLanguageText()
        SetFormFont(Me, "")
        Me.Text = Replace(sLanguage(1132), "&", "")
        cmdClose.Text = sLanguage(168)
        SetCheckMark()
        If wInputIndex > 0 Then SetInputNamesInList()
    End Sub

    ''' <summary>
    ''' Adds the inputs of one channel table (parameter numbers of the channel values, 0 = no
    ''' channel) to sInputConfig and the list. With a fixed port configuration the temperature
    ''' channels are numbered after the analog ones (see GetInputNumber).
    ''' </summary>
    Private Sub AddInputs(ByVal lTab() As Integer, ByVal wType As eIoType, ByVal wChannelOffset As Integer)
        Dim wChannel As Integer
        If lTab Is Nothing Then Exit Sub
        For wChannel = 0 To UBound(lTab)
            If lTab(wChannel) <= 0 Then Continue For
            If Not IsChannelType(wChannel + 1 + wChannelOffset, wType) Then Continue For
            ReDim Preserve sInputConfig(wInputIndex)
            sInputConfig(wInputIndex).wType = wType
            sInputConfig(wInputIndex).wNumber = CShort(wChannel + 1)
            sInputConfig(wInputIndex).lTelActNumber = 0
            sInputConfig(wInputIndex).wTempLinIndex = -1
            Dim oItem As New ListViewItem("")
            oItem.SubItems.Add(CStr(wChannel + 1))
            oItem.SubItems.Add("")
            oItem.Tag = lTab(wChannel)
            lvwInputs.Items.Add(oItem)
            wInputIndex = CShort(wInputIndex + 1)
        Next wChannel
    End Sub

    ''' <summary>
    ''' Lists the inputs of the unit (analog, temperature, PWM and frequency channels of
    ''' sInOutChannel) and shows the first one.
    ''' </summary>
    Private Sub InitInputs()
        Try
            lvwInputs.Items.Clear()
            wInputIndex = 0
            ReDim sInputConfig(0)
            With sInOutChannel
                AddInputs(.lAnalogInTab, eIoType.eIoAnalogIn, 0)
                AddInputs(.lTempInTab, eIoType.eIoTempIn, If(sProperties.bPortConfigurationVariable, 0, .wMaxAnalogIn))
                AddInputs(.lPWMInTab, eIoType.eIoPWMIn, 0)
                AddInputs(.lFreqInTab, eIoType.eIoFreqIn, 0)
            End With
            wMaxInCount = wInputIndex
            bNoChannelConfig = (wInputIndex = 0)
            SetInputNamesInList()
            ColumnResize()
            fraInputConfig.Enabled = Not bNoChannelConfig
            If wInputIndex > 0 Then
                If wInputListIndex < 0 Or wInputListIndex >= wInputIndex Then wInputListIndex = 0
                lvwInputs.Items(wInputListIndex).Selected = True
                ShowInputConfig()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>Shows parameter lNumber in oBox (its number in Tag) and its unit in oUnit.</summary>
    Private Function ShowParamInBox(ByVal oBox As TextBox, ByVal oUnit As Label, ByVal lNumber As Integer) As Boolean
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lNumber <= 0 Or lIndex = 0 Then
            oBox.Tag = Nothing
            oBox.Text = ""
            If oUnit IsNot Nothing Then oUnit.Text = " "
            Return False
        End If
        oBox.Tag = lNumber
        oBox.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
        If oUnit IsNot Nothing Then oUnit.Text = sParams(lIndex).sUnit
        Return True
    End Function

    ''' <summary>
    ''' Shows the input selected in the list: its channel value with unit and percentage of the
    ''' range, the filter of a PWM input, and for temperature inputs the linearisation curve.
    ''' </summary>
    Private Sub ShowInputConfig()
        Dim lIndex As Integer
        Try
            If wInputListIndex < 0 Or wInputListIndex >= wInputIndex Then Exit Sub
            With sInputConfig(wInputListIndex)
                lChannelValueNo = CInt(lvwInputs.Items(wInputListIndex).Tag)
                lChannelFilterNo = 0
                lLineRefNo = 0
                lTypeRefNo = 0
                wSensorCurveNo = 0
                Select Case .wType
                    Case eIoType.eIoPWMIn
                        If sInOutChannel.lPWMInTabFilter IsNot Nothing AndAlso .wNumber - 1 <= UBound(sInOutChannel.lPWMInTabFilter) Then lChannelFilterNo = sInOutChannel.lPWMInTabFilter(.wNumber - 1)
                    Case eIoType.eIoTempIn
                        If sInOutChannel.lTCLinearCurveNr IsNot Nothing AndAlso .wNumber - 1 <= UBound(sInOutChannel.lTCLinearCurveNr) Then lLineRefNo = sInOutChannel.lTCLinearCurveNr(.wNumber - 1)
                    Case eIoType.eIoAnalogIn
                        If sInOutChannel.lADCLinearCurveNr IsNot Nothing AndAlso .wNumber - 1 <= UBound(sInOutChannel.lADCLinearCurveNr) Then lLineRefNo = sInOutChannel.lADCLinearCurveNr(.wNumber - 1)
                End Select
                fraInputConfig.Text = lvwInputs.Items(wInputListIndex).Text & " " & .wNumber
            End With
            fraFilter.Visible = ShowParamInBox(txtFilterConst, lblFilterUnit(1), lChannelFilterNo)
            txtFilterValue.Text = ""
            fraTempType.Visible = (lLineRefNo > 0)
            fraLinOrRef.Visible = (lLineRefNo > 0)
            fraReferenceValues.Visible = False
            fraErrorLimits.Visible = False
            ShowParamInBox(txtTempLine, Nothing, lLineRefNo)
            lIndex = GetParamIndexOfNumber(lChannelValueNo)
            bRefNoExist = (lIndex > 0)
            If lIndex > 0 Then
                lblChannelValueUnit.Text = sParams(lIndex).sUnit
                X_min = sParams(lIndex).fParMin
                X_max = sParams(lIndex).fParMax
                X_Unit = sParams(lIndex).sUnit
            End If
            LinOrRefShow()
            ShowChannelValue()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>The channel value and its percentage of the parameter range.</summary>
    Private Sub ShowChannelValue()
        Dim lIndex As Integer = GetParamIndexOfNumber(lChannelValueNo)
        If lIndex = 0 Then
            panChannelValue.Caption = ""
            panPercentValue.Caption = ""
            Exit Sub
        End If
        With sParams(lIndex)
            panChannelValue.Caption = GetParamFormat(lIndex, .fValue, True)
            If .fParMax <> .fParMin Then
                panPercentValue.Caption = Format((.fValue - .fParMin) * 100 / (.fParMax - .fParMin), "0.0")
                lblPercentUnit.Text = "%"
            Else
                panPercentValue.Caption = ""
            End If
        End With
        picInput.Refresh()
    End Sub

    ''' <summary>
    ''' Linear (a curve number above 0 in the line parameter) or reference mode of the input: sets
    ''' the option buttons and shows the curve selection only in linear mode.
    ''' </summary>
    Private Sub LinOrRefShow()
        Dim lIndex As Integer = GetParamIndexOfNumber(lLineRefNo)
        Dim bOldLoaded As Boolean = bFormIsLoaded
        If lIndex = 0 Then
            bLinOrRef = False
            bLinearCurve = False
            Exit Sub
        End If
        bLinOrRef = (sParams(lIndex).fValue <> 0)
        If bLinOrRef Then wLastLinCurve = CShort(sParams(lIndex).fValue)
        wSensorCurveNo = wLastLinCurve
        ' Setting the buttons must not write the value back.
        bFormIsLoaded = False
        optLinOrRef.Item(0).Checked = bLinOrRef
        optLinOrRef.Item(1).Checked = Not bLinOrRef
        bFormIsLoaded = bOldLoaded
        fraTempLine.Visible = bLinOrRef
        cmdCurve.Enabled = bLinOrRef
        bLinearCurve = bLinOrRef
    End Sub

    ''' <summary>
    ''' Draws the channel value as a bar over the width of the picture (the parameter range), with
    ''' the range limits at both ends.
    ''' </summary>
    Private Sub InitPic(ByVal grfx As Graphics)
        Dim lIndex As Integer = GetParamIndexOfNumber(lChannelValueNo)
        Dim rcBar As Rectangle
        grfx.Clear(picInput.BackColor)
        If lIndex = 0 Then Exit Sub
        With sParams(lIndex)
            If .fParMax = .fParMin Then Exit Sub
            Dim fPart As Double = Math.Max(0, Math.Min(1, (.fValue - .fParMin) / (.fParMax - .fParMin)))
            rcBar = New Rectangle(kSpace, picInput.Height \ 3, CInt((picInput.Width - 2 * kSpace) * fPart), picInput.Height \ 3)
            grfx.FillRectangle(Brushes.SteelBlue, rcBar)
            grfx.DrawRectangle(Pens.Black, kSpace, picInput.Height \ 3, picInput.Width - 2 * kSpace, picInput.Height \ 3)
            grfx.DrawString(GetParamFormat(lIndex, .fParMin), picInput.Font, Brushes.Black, kSpace, 2 * picInput.Height \ 3 + 2)
            Dim sMax As String = GetParamFormat(lIndex, .fParMax)
            grfx.DrawString(sMax, picInput.Font, Brushes.Black, picInput.Width - kSpace - grfx.MeasureString(sMax, picInput.Font).Width, 2 * picInput.Height \ 3 + 2)
        End With
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Dim sTemp As String
        Select Case eStatus
            Case Kommunikation.eCommStatus.eParamAccessChange
                For Each oBox As TextBox In New TextBox() {txtFilterConst, txtFilterValue, txtRefMin, txtRefMax, txtErrorMin, txtErrorMax, txtTempLine, txtTempType}
                    oBox.ReadOnly = Not bFullAccess
                Next
                fraLinOrRef.Enabled = bFullAccess
            Case Kommunikation.eCommStatus.eParamsChanged
                If lParamChangeNumber = 0 Or lParamChangeNumber = lChannelFilterNo Or lParamChangeNumber = lLineRefNo Or lParamChangeNumber = lChannelValueNo Then ShowInputConfig()
            Case Kommunikation.eCommStatus.eVersionChange, Kommunikation.eCommStatus.eChangeToOnline
                sTemp = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName
                If sMySystemName <> sTemp Then
                    sMySystemName = sTemp
                    InitInputs()
                End If
        End Select
    End Sub

    ''' <summary>Called by the main loop while online: the channel value twice a second.</summary>
    Public Sub MainLoop()
        If Not bFormIsLoaded Or Not bOnline Or lChannelValueNo <= 0 Then Exit Sub
        If (Now - dLastInputRead).TotalMilliseconds < 500 Then Exit Sub
        dLastInputRead = Now
        If GetValue(lChannelValueNo) Then ShowChannelValue()
    End Sub

End Class
