Partial Friend Class frmVCPAdjust

    ''' <summary>
    ''' The adjust window: parameter indexes of the measuring and adjust parameters (sNumber),
    ''' the transformer settings SaveIniVcpAdjust keeps, the factors in the boxes and, online, the
    ''' window's measuring set read by tmrVCPAdjust.
    ''' </summary>
    Private Sub InitVCPAdjust()
        ' Gathers the parameter numbers of the measuring set, which is built near the end of this
        ' method.
        Dim oNumbers As New List(Of Integer)
        Try
            ' The arrays in sNumber are Nothing until Initialize runs, and Initialize ReDims them
            ' to zero. Running it only when one array is still Nothing keeps any numbers that are
            ' already there.
            If sNumber.lGenLineVoltage Is Nothing Then sNumber.Initialize()
            ' The unit's measuring and adjust parameter numbers, from [VCPNumbers] of its definition.
            If sOpenConfigFile <> "" Then ReadParFields(OpenParFile(sOpenConfigFile), kVCPNumbersSection, sNumber)
            ' sIndex is reset on every call, so the indexes below are always rebuilt from the
            ' numbers now in sNumber.
            sIndex.Initialize()
            ' Each parameter number is turned into its index in sParams. AdjustKeyPress writes a
            ' value only when such an index is above 0.
            sIndex.lVoltageRef = GetParamIndexOfNumber(sNumber.lVoltageRef)
            sIndex.lPhaseVoltageRef = GetParamIndexOfNumber(sNumber.lPhaseVoltageRef)
            sIndex.lCurrentRef = GetParamIndexOfNumber(sNumber.lCurrentRef)
            sIndex.lPowerRefMinPhase = GetParamIndexOfNumber(sNumber.lPowerRefMinPhase)
            sIndex.lPowerRefMaxPhase = GetParamIndexOfNumber(sNumber.lPowerRefMaxPhase)
            sIndex.lPowerRefMin = GetParamIndexOfNumber(sNumber.lPowerRefMin)
            sIndex.lPowerRefMax = GetParamIndexOfNumber(sNumber.lPowerRefMax)
            sIndex.lBreakerState = GetParamIndexOfNumber(sNumber.lBreakerState)
            ' This loop covers all four elements (0 to 3) of each VBFixedArray(3) field.
            For b As Integer = 0 To 3
                sIndex.lGenLineVoltage(b) = GetParamIndexOfNumber(sNumber.lGenLineVoltage(b))
                sIndex.lGenPhaseVoltage(b) = GetParamIndexOfNumber(sNumber.lGenPhaseVoltage(b))
                sIndex.lMainsLineVoltage(b) = GetParamIndexOfNumber(sNumber.lMainsLineVoltage(b))
                sIndex.lMainsPhaseVoltage(b) = GetParamIndexOfNumber(sNumber.lMainsPhaseVoltage(b))
                sIndex.lCurrent(b) = GetParamIndexOfNumber(sNumber.lCurrent(b))
                sIndex.lGenVoltageAdjust(b) = GetParamIndexOfNumber(sNumber.lGenVoltageAdjust(b))
                sIndex.lMainsVoltageAdjust(b) = GetParamIndexOfNumber(sNumber.lMainsVoltageAdjust(b))
                sIndex.lCurrentAdjust(b) = GetParamIndexOfNumber(sNumber.lCurrentAdjust(b))
                sIndex.lCurrentOffset(b) = GetParamIndexOfNumber(sNumber.lCurrentOffset(b))
                sIndex.lSinPhi(b) = GetParamIndexOfNumber(sNumber.lSinPhi(b))
                sIndex.lCosPhi(b) = GetParamIndexOfNumber(sNumber.lCosPhi(b))
                sIndex.lPowerReactive(b) = GetParamIndexOfNumber(sNumber.lPowerReactive(b))
                sIndex.lCVPhaseAdjust(b) = GetParamIndexOfNumber(sNumber.lCVPhaseAdjust(b))
            Next

            ' Transformers as last used.
            fVTPrimSide = CDbl(GetRegistry("VCPAdjust", "VTPrim", 400))
            wVTSecSideIndex = CShort(GetRegistry("VCPAdjust", "VTSec", 0))
            fCTPrimSide = CDbl(GetRegistry("VCPAdjust", "CTPrim", 100))
            wCTSecSideIndex = CShort(GetRegistry("VCPAdjust", "CTSec", 0))
            ' Stored values are checked before use. A primary side of 0 or less goes back to 400
            ' or 100. A secondary index outside 0..1 goes back to 0, because it selects
            ' optVTRatio(0/1) and optCTRatio(0/1) below.
            If fVTPrimSide <= 0 Then fVTPrimSide = 400
            If fCTPrimSide <= 0 Then fCTPrimSide = 100
            If wVTSecSideIndex < 0 Or wVTSecSideIndex > 1 Then wVTSecSideIndex = 0
            If wCTSecSideIndex < 0 Or wCTSecSideIndex > 1 Then wCTSecSideIndex = 0
            ' These ratios are not read from the registry here; they keep their current field
            ' values. A zero becomes 1 so it cannot zero fCTPhaseFactor, which is multiplied by
            ' fCTRatio.
            If fVTRatio = 0 Then fVTRatio = 1
            If fCTRatio = 0 Then fCTRatio = 1
            If fPTRatio = 0 Then fPTRatio = 1
            ' Index 0 gives 110 and index 1 gives 440 on the VT side; on the CT side, 0 gives 1
            ' and 1 gives 5.
            fVTSecSide = If(wVTSecSideIndex = 0, 110, 440)
            fCTSecSide = If(wCTSecSideIndex = 0, 1, 5)
            ' With the defaults, fVTPhaseFactor = 110 / 400 = 0.275 and fCTPhaseFactor = (1 / 100)
            ' * 1 = 0.01. The KeyPress handlers recompute these with the same formulas, so the two
            ' places must stay alike.
            fVTPhaseFactor = fVTSecSide / fVTPrimSide
            fCTPhaseFactor = (fCTSecSide / fCTPrimSide) * fCTRatio
            optVTRatio(wVTSecSideIndex).Checked = True
            optCTRatio(wCTSecSideIndex).Checked = True
            txtVTPrimSide.Text = CStr(fVTPrimSide)
            txtCTPrimSide.Text = CStr(fCTPrimSide)
            txtVTRatio.Text = CStr(fVTRatio)
            txtCTRatio.Text = CStr(fCTRatio)
            txtPTRatio.Text = CStr(fPTRatio)
            wFilterConst = 5

            ' The adjust factors as the unit holds them.
            If bOnline Then
                ' Online only, each defined adjust parameter of phases 0 to 2 is read from the
                ' unit, so sParams holds the unit's values before the boxes are filled. A number
                ' of 0 is skipped.
                For b As Integer = 0 To 2
                    For Each lNumber As Integer In New Integer() {sNumber.lGenVoltageAdjust(b), sNumber.lMainsVoltageAdjust(b), sNumber.lCurrentAdjust(b), sNumber.lCurrentOffset(b), sNumber.lCVPhaseAdjust(b)}
                        If lNumber <> 0 Then GetValue(lNumber)
                    Next
                Next
            End If
            For b As Integer = 0 To 2
                ' The Count checks skip phases that have no text box in a control array.
                If b < txtGenAdjustFactor.Count Then txtGenAdjustFactor(b).Text = GetParamFormat(sIndex.lGenVoltageAdjust(b), sParams(sIndex.lGenVoltageAdjust(b)).fValue, False)
                If b < txtMainsAdjustFactor.Count Then txtMainsAdjustFactor(b).Text = GetParamFormat(sIndex.lMainsVoltageAdjust(b), sParams(sIndex.lMainsVoltageAdjust(b)).fValue, False)
                If b < txtCurrentAdjustFactor.Count Then txtCurrentAdjustFactor(b).Text = GetParamFormat(sIndex.lCurrentAdjust(b), sParams(sIndex.lCurrentAdjust(b)).fValue, False)
                If b < txtCurrentOffset.Count Then txtCurrentOffset(b).Text = GetParamFormat(sIndex.lCurrentOffset(b), sParams(sIndex.lCurrentOffset(b)).fValue, False)
                If b < txtPhaseShiftAdjustFactor.Count Then txtPhaseShiftAdjustFactor(b).Text = GetParamFormat(sIndex.lCVPhaseAdjust(b), sParams(sIndex.lCVPhaseAdjust(b)).fValue, False)
            Next

            ' The measuring set of tmrVCPAdjust.
            If wVCPAdjustSetNumber = 0 Then wVCPAdjustSetNumber = CShort(GetNewSetNumber())
            ' The set is emptied before it is refilled, so calling this method again rebuilds it
            ' from the current numbers.
            ClearSet(wVCPAdjustSetNumber, False)
            ' The set holds the current reference and the breaker state, then eight values for
            ' each of phases 0 to 2. That is 2 + 24 = 26 numbers, minus any that are 0.
            oNumbers.AddRange(New Integer() {sNumber.lCurrentRef, sNumber.lBreakerState})
            For b As Integer = 0 To 2
                oNumbers.AddRange(New Integer() {sNumber.lGenLineVoltage(b), sNumber.lGenPhaseVoltage(b), sNumber.lMainsLineVoltage(b),
                                                 sNumber.lMainsPhaseVoltage(b), sNumber.lCurrent(b), sNumber.lCosPhi(b), sNumber.lSinPhi(b), sNumber.lPowerReactive(b)})
            Next
            For Each lNumber As Integer In oNumbers
                If lNumber <> 0 Then AddToSet(lNumber, wVCPAdjustSetNumber)
            Next
            ' AndAlso calls MakeSet only when the unit is online and the set is not empty, so
            ' offline bVCPSetReady is always False. The timer is enabled either way.
            bVCPSetReady = bOnline AndAlso sSet(wVCPAdjustSetNumber).wSetLength > 0 AndAlso MakeSet(wVCPAdjustSetNumber)
            tmrVCPAdjust.Enabled = True
        Catch ex As Exception
            ' Any exception shows its full text, and the steps after the failing line do not run;
            ' a failure before the timer line leaves tmrVCPAdjust disabled.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
