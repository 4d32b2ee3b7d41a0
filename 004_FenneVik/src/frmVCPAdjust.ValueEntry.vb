' Handles number entry on the voltage, current and power adjustment form. Per-phase factor boxes
' and transformer boxes both commit on Enter, and Leave and the arrow keys funnel into the same
' path by sending a synthetic Enter through the box's KeyPress handler. Per-phase boxes write
' through SetValue into the sParams entry picked by the box's index. Transformer boxes keep
' form-level values above zero and, for the VT and CT primary sides and CT ratio, recompute the
' phase factors from them. SaveIniVcpAdjust writes the VT and CT primary sides and their
' secondary-side indexes through SetRegistry under the "VCPAdjust" block.
Partial Friend Class frmVCPAdjust
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups integer indexes, one per phase where the field is an array; fields of these names on
    ''' sIndex are used to pick entries of sParams.
    ''' </summary>
    Private Structure struct_parnumber
        Public lVoltageRef As Integer
        Public lPhaseVoltageRef As Integer
        Public lCurrentRef As Integer
        Public lPowerRefMinPhase As Integer
        Public lPowerRefMaxPhase As Integer
        Public lPowerRefMin As Integer
        Public lPowerRefMax As Integer
        Public lBreakerState As Integer
        ''' <summary>
        ''' VBFixedArray only describes the size; these arrays stay Nothing until Initialize runs.
        ''' </summary>
        <VBFixedArray(3)> Public lGenLineVoltage() As Integer
        <VBFixedArray(3)> Public lGenPhaseVoltage() As Integer
        <VBFixedArray(3)> Public lMainsLineVoltage() As Integer
        <VBFixedArray(3)> Public lMainsPhaseVoltage() As Integer
        <VBFixedArray(3)> Public lCurrent() As Integer

        <VBFixedArray(3)> Public lGenVoltageAdjust() As Integer
        <VBFixedArray(3)> Public lMainsVoltageAdjust() As Integer
        <VBFixedArray(3)> Public lCurrentAdjust() As Integer
        <VBFixedArray(3)> Public lCurrentOffset() As Integer

        <VBFixedArray(3)> Public lSinPhi() As Integer
        <VBFixedArray(3)> Public lCosPhi() As Integer
        <VBFixedArray(3)> Public lPowerReactive() As Integer
        <VBFixedArray(3)> Public lCVPhaseAdjust() As Integer

        ''' <summary>
        ''' ReDim x(3) gives each array four elements, indices 0 to 3. Call this before reading any
        ''' array field, or the access fails on Nothing.
        ''' </summary>
        Public Sub Initialize()
            ReDim lGenLineVoltage(3)
            ReDim lGenPhaseVoltage(3)
            ReDim lMainsLineVoltage(3)
            ReDim lMainsPhaseVoltage(3)
            ReDim lCurrent(3)
            ReDim lGenVoltageAdjust(3)
            ReDim lMainsVoltageAdjust(3)
            ReDim lCurrentAdjust(3)
            ReDim lCurrentOffset(3)
            ReDim lSinPhi(3)
            ReDim lCosPhi(3)
            ReDim lPowerReactive(3)
            ReDim lCVPhaseAdjust(3)
        End Sub
    End Structure

	''' <summary>
	''' Selecting the whole text on focus makes the first typed key replace the old value instead of
	''' appending to it.
	''' </summary>
	Private Sub txtCurrentOffset_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Short = txtCurrentOffset.GetIndex(eventSender)

		txtCurrentOffset(Index).SelectionStart = 0
		txtCurrentOffset(Index).SelectionLength = Len(txtCurrentOffset(Index).Text)
	End Sub

    ''' <summary>
    ''' Up or Down changes the value by one step in shown units and commits it at once, so the
    ''' arrows act like typing a number and pressing Enter.
    ''' </summary>
    Private Sub txtCurrentOffset_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Index As Short = txtCurrentOffset.GetIndex(eventSender)

        If KeyCode = System.Windows.Forms.Keys.Up Or KeyCode = System.Windows.Forms.Keys.Down Then
            ' The step from GetValueStep is divided by the parameter's fNk before being added to
            ' the shown value. For example, a step of 1 with fNk 100 turns 0.50 into 0.51, and
            ' then GetParamFormat formats it. The size and sign of the step come from GetValueStep
            ' and the key arguments.
            txtCurrentOffset(Index).Text = Params.GetParamFormat(sIndex.lCurrentOffset(Index), TextToDouble(txtCurrentOffset(Index).Text) + GetValueStep(eventArgs, False) / sParams(sIndex.lCurrentOffset(Index)).fNk, False)
            ' A synthetic Enter (ChrW(13)) runs the normal commit in AdjustKeyPress, so the
            ' stepped value reaches SetValue and the box is refreshed from sParams.
            Call txtCurrentOffset_KeyPress(txtCurrentOffset.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
        End If

    End Sub
	''' <summary>
	''' Leaving the box commits the typed value as if Enter were pressed, so focus changes never
	''' drop an edit.
	''' </summary>
	Private Sub txtCurrentOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Short = txtCurrentOffset.GetIndex(eventSender)
		Call txtCurrentOffset_KeyPress(txtCurrentOffset.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
	End Sub
	Private Sub txtPhaseShiftAdjustFactor_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Short = txtPhaseShiftAdjustFactor.GetIndex(eventSender)

		txtPhaseShiftAdjustFactor(Index).SelectionStart = 0
		txtPhaseShiftAdjustFactor(Index).SelectionLength = Len(txtPhaseShiftAdjustFactor(Index).Text)
	End Sub

    Private Sub txtPhaseShiftAdjustFactor_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Index As Short = txtPhaseShiftAdjustFactor.GetIndex(eventSender)

        If KeyCode = System.Windows.Forms.Keys.Up Or KeyCode = System.Windows.Forms.Keys.Down Then
            ' Same stepping as the current offset, scaled by the fNk of the phase-shift parameter
            ' for this index.
            txtPhaseShiftAdjustFactor(Index).Text = Params.GetParamFormat(sIndex.lCVPhaseAdjust(Index), TextToDouble(txtPhaseShiftAdjustFactor(Index).Text) + GetValueStep(eventArgs, False) / sParams(sIndex.lCVPhaseAdjust(Index)).fNk, False)
            Call txtPhaseShiftAdjustFactor_KeyPress(txtPhaseShiftAdjustFactor.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
        End If
    End Sub
	Private Sub txtPhaseShiftAdjustFactor_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Short = txtPhaseShiftAdjustFactor.GetIndex(eventSender)
		Call txtPhaseShiftAdjustFactor_KeyPress(txtPhaseShiftAdjustFactor.Item(Index), New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
	End Sub
	Private Sub txtVTPrimSide_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVTPrimSide.Enter
		txtVTPrimSide.SelectionStart = 0
		txtVTPrimSide.SelectionLength = Len(txtVTPrimSide.Text)
	End Sub
	''' <summary>
	''' Sends a synthetic Enter so the value is taken and the VT phase factor recomputed when focus
	''' leaves.
	''' </summary>
	Private Sub txtVTPrimSide_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVTPrimSide.Leave
		Call txtVTPrimSide_KeyPress(txtVTPrimSide, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
	End Sub
	Private Sub txtVTRatio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVTRatio.Enter
		txtVTRatio.SelectionStart = 0
		txtVTRatio.SelectionLength = Len(txtVTRatio.Text)
	End Sub
	Private Sub txtVTRatio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVTRatio.Leave
		Call txtVTRatio_KeyPress(txtVTRatio, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
	End Sub
	Private Sub txtCTRatio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTRatio.Enter
		txtCTRatio.SelectionStart = 0
		txtCTRatio.SelectionLength = Len(txtCTRatio.Text)
	End Sub
	Private Sub txtCTRatio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTRatio.Leave
		Call txtCTRatio_KeyPress(txtCTRatio, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
	End Sub
	Private Sub txtCTPrimSide_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTPrimSide.Enter
		txtCTPrimSide.SelectionStart = 0
		txtCTPrimSide.SelectionLength = Len(txtCTPrimSide.Text)
	End Sub
	''' <summary>
	''' Sends a synthetic Enter so leaving the box updates fCTPrimSide and the CT phase factor.
	''' </summary>
	Private Sub txtCTPrimSide_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCTPrimSide.Leave
		Call txtCTPrimSide_KeyPress(txtCTPrimSide, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
	End Sub
	Private Sub txtPTRatio_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPTRatio.Enter
		txtPTRatio.SelectionStart = 0
		txtPTRatio.SelectionLength = Len(txtPTRatio.Text)
	End Sub
	Private Sub txtPTRatio_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPTRatio.Leave
		Call txtPTRatio_KeyPress(txtPTRatio, New System.Windows.Forms.KeyPressEventArgs(Microsoft.VisualBasic.ChrW(13)))
	End Sub
    ''' <summary>
    ''' Stores only the VT and CT primary values and the secondary sides as indexes
    ''' (wVTSecSideIndex, wCTSecSideIndex), not as the secondary values themselves.
    ''' </summary>
    Private Sub SaveIniVcpAdjust()
        Dim sBlock As String = ""

        sBlock = "VCPAdjust"
        SetRegistry(sBlock, "VTPrim", fVTPrimSide)
        SetRegistry(sBlock, "VTSec", wVTSecSideIndex)
        SetRegistry(sBlock, "CTPrim", fCTPrimSide)
        SetRegistry(sBlock, "CTSec", wCTSecSideIndex)
    End Sub

#Region "Value entry"
    ''' <summary>
    ''' Enter writes the typed factor of one phase to its parameter (lParIndex indexes sParams) and
    ''' shows the value formatted as the parameter is; other keys are filtered to a number.
    ''' </summary>
    Private Sub AdjustKeyPress(ByVal oBox As TextBox, ByVal lParIndex As Integer, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        If NumericKeyPress(oBox, eventArgs) Then
            ' A parameter index of 0 or below is treated as having no parameter, and nothing is
            ' written. Non-numeric text is also skipped and left in the box as typed.
            If IsNumeric(oBox.Text) And lParIndex > 0 Then
                Call SetValue(sParams(lParIndex).lNumber, TextToDouble(oBox.Text), Me.Handle.ToInt32)
                ' The box is refilled from sParams after SetValue, so it shows the value as stored
                ' and formatted, not the raw typed text.
                oBox.Text = GetParamFormat(lParIndex, sParams(lParIndex).fValue, False)
            End If
            ' Selecting all after a commit lets the next entry overwrite the value.
            oBox.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' The sender's position in its control array picks both the box and the matching parameter
    ''' index for that phase. The same pattern repeats for each per-phase box below.
    ''' </summary>
    Private Sub txtGenAdjustFactor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim Index As Short = txtGenAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        AdjustKeyPress(txtGenAdjustFactor(Index), sIndex.lGenVoltageAdjust(Index), eventArgs)
    End Sub

    Private Sub txtMainsAdjustFactor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim Index As Short = txtMainsAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        AdjustKeyPress(txtMainsAdjustFactor(Index), sIndex.lMainsVoltageAdjust(Index), eventArgs)
    End Sub

    Private Sub txtCurrentAdjustFactor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim Index As Short = txtCurrentAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        AdjustKeyPress(txtCurrentAdjustFactor(Index), sIndex.lCurrentAdjust(Index), eventArgs)
    End Sub

    ''' <summary>
    ''' Also the target of the synthetic Enter sent by txtCurrentOffset_KeyDown and
    ''' txtCurrentOffset_Leave.
    ''' </summary>
    Private Sub txtCurrentOffset_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim Index As Short = txtCurrentOffset.GetIndex(DirectCast(eventSender, TextBox))
        AdjustKeyPress(txtCurrentOffset(Index), sIndex.lCurrentOffset(Index), eventArgs)
    End Sub

    Private Sub txtPhaseShiftAdjustFactor_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim Index As Short = txtPhaseShiftAdjustFactor.GetIndex(DirectCast(eventSender, TextBox))
        AdjustKeyPress(txtPhaseShiftAdjustFactor(Index), sIndex.lCVPhaseAdjust(Index), eventArgs)
    End Sub

    ''' <summary>
    ''' Enter takes a transformer value greater than 0; otherwise the last value is shown again.
    ''' </summary>
    Private Function TransformerKeyPress(ByVal oBox As TextBox, ByRef fValue As Double, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) As Boolean
        ' Only a commit reaches this block. The value is written back through the ByRef argument,
        ' so the caller's form-level field changes directly.
        If NumericKeyPress(oBox, eventArgs, False) Then
            ' Text that is zero, negative or not a number leaves fValue as it was. For example,
            ' entering -5 when fValue is 400 puts 400 back in the box. This keeps values entered
            ' here usable as divisors.
            If IsNumeric(oBox.Text) AndAlso TextToDouble(oBox.Text) > 0 Then fValue = TextToDouble(oBox.Text)
            ' The box is rewritten with CStr of the kept value, so a rejected entry is replaced by
            ' the previous value.
            oBox.Text = CStr(fValue)
            oBox.SelectAll()
            ' True tells the caller a commit happened, even when the typed value was rejected, so
            ' dependent factors are recomputed in both cases.
            Return True
        End If
        Return False
    End Function

    Private Sub txtVTPrimSide_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVTPrimSide.KeyPress
        ' The VT phase factor is secondary over primary. For example, a secondary of 100 and a
        ' primary of 10000 gives 0.01.
        If TransformerKeyPress(txtVTPrimSide, fVTPrimSide, eventArgs) Then fVTPhaseFactor = fVTSecSide / fVTPrimSide
    End Sub

    Private Sub txtVTRatio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtVTRatio.KeyPress
        ' The VT ratio is only stored here; no phase factor is recomputed from it in this handler.
        TransformerKeyPress(txtVTRatio, fVTRatio, eventArgs)
    End Sub

    Private Sub txtPTRatio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPTRatio.KeyPress
        TransformerKeyPress(txtPTRatio, fPTRatio, eventArgs)
    End Sub

    Private Sub txtCTPrimSide_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCTPrimSide.KeyPress
        ' The CT phase factor is (secondary / primary) × ratio. For example, 5 / 100 × 1 gives
        ' 0.05.
        If TransformerKeyPress(txtCTPrimSide, fCTPrimSide, eventArgs) Then fCTPhaseFactor = (fCTSecSide / fCTPrimSide) * fCTRatio
    End Sub

    Private Sub txtCTRatio_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCTRatio.KeyPress
        ' The same formula as for the primary side, so changing either the CT primary or the CT
        ' ratio refreshes fCTPhaseFactor.
        If TransformerKeyPress(txtCTRatio, fCTRatio, eventArgs) Then fCTPhaseFactor = (fCTSecSide / fCTPrimSide) * fCTRatio
    End Sub
#End Region

End Class
