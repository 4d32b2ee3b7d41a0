''' <summary>
''' Error mask dialog of frmConfigHZMCAN (AC, PE and actuator error configuration). The caller hands
''' over wGlobalHandOver (0 AC module, 1 PE module, 2 actuators), lGlobalHandOver (first actuator
''' for 2) and fGlobalHandOver1 (number of masks). Each mask bit is listed with its text from
''' the .par error-mask tables, ticked as the mask parameter holds it. On return the masks stand in
''' fGlobalHandOver1 (one mask) or vGlobalHandOver(0..n-1); Cancel hands back the unchanged masks,
''' so the caller's write changes nothing. wGlobalReturnValue is 1 after OK, else 0.
''' </summary>
Friend Class frmErrorBit

  ' Bits 0 to 13 are error bits, as the .par bit tables (GetErrorDefinition) and the error lists hold them;
  ' bits 14 and 15 keep their value.
  Private Const wBitsPerMask As Integer = 14
  Private wMaskCount As Integer
  Private lMaskParam() As Integer
  Private lMaskValue() As Integer

  Private Sub frmErrorBit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim lFirstParam As Integer
    Dim lIndex As Integer

    SetLanguageText()
    wGlobalReturnValue = 0
    wMaskCount = Math.Max(1, CInt(fGlobalHandOver1))
    Select Case wGlobalHandOver
      Case 0
        lFirstParam = sInOutChannel.lCanErrorMaskACModul
      Case 1
        lFirstParam = sInOutChannel.lCanErrorMaskPEModul
      Case Else
        lFirstParam = sInOutChannel.lCanActuatorErrorMask + lGlobalHandOver
    End Select
    ReDim lMaskParam(wMaskCount - 1)
    ReDim lMaskValue(wMaskCount - 1)
    lstBits.Items.Clear()
    For wMask As Integer = 0 To wMaskCount - 1
      lMaskParam(wMask) = lFirstParam + wMask
      lIndex = GetParamIndexByNumber(lMaskParam(wMask))
      If lIndex >= 0 Then lMaskValue(wMask) = CInt(sParams(lIndex).fValue)
      For wBit As Integer = 0 To wBitsPerMask - 1
        Dim sText As String = GetErrorMaskBitDescription(lMaskParam(wMask), wBit, True)
        If wMaskCount > 1 Then sText = CStr(wMask + 1) & "." & CStr(wBit) & "  " & sText Else sText = CStr(wBit) & "  " & sText
        lstBits.Items.Add(sText, (lMaskValue(wMask) And (1 << wBit)) <> 0)
      Next
    Next
    HandBack(lMaskValue)
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    cmdOk.Text = sLanguage(51)
    cmdCancel.Text = sLanguage(53)
  End Sub

  ''' <summary>
  ''' Puts the masks where frmConfigHZMCAN.cmdActuatorError_Click reads them.
  ''' </summary>
  Private Sub HandBack(ByVal lValues() As Integer)
    If wMaskCount = 1 Then
      fGlobalHandOver1 = lValues(0)
    Else
      Dim vValues(wMaskCount - 1) As Object
      For i As Integer = 0 To wMaskCount - 1
        vValues(i) = lValues(i)
      Next
      vGlobalHandOver = vValues
    End If
  End Sub

  Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
    Dim lNew(wMaskCount - 1) As Integer
    For i As Integer = 0 To wMaskCount - 1
      lNew(i) = lMaskValue(i) And Not ((1 << wBitsPerMask) - 1)
    Next
    For i As Integer = 0 To lstBits.Items.Count - 1
      If lstBits.GetItemChecked(i) Then
        lNew(i \ wBitsPerMask) = lNew(i \ wBitsPerMask) Or (1 << (i Mod wBitsPerMask))
      End If
    Next
    HandBack(lNew)
    wGlobalReturnValue = 1
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    Me.Close()
  End Sub

End Class
