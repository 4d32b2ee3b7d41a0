' Event handlers for a CAN configuration form. Checkbox handlers turn each check state into 0 or 1
' and write it with Kommunikation.SetValue, passing the form's window handle, into parameter
' tables indexed by the control-array index. Several of them then re-evaluate the tab state with
' CheckAllTab or CheckAllTabSensors. The two type combo boxes drop a superseded entry and push the
' chosen type to every checked module button. The command buttons open a child MDI configuration
' form or bring it forward, hand it a mode through shared globals and read its outcome from
' another global.
#Region " Option definition "
Option Strict Off
#End Region

Partial Friend Class frmConfigHZMCAN
  Inherits HwParameters.BasicForm
#Region "Declaration "

#End Region

#Region "Events "

  ''' <summary>
  ''' The value is written only after bFormIsLoaded is set, so setting check states while the form
  ''' loads does not write anything. Node state is re-read only when bInit is False.
  ''' </summary>
  Private Sub chkHZMCANActiv_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
    Dim Index As Short = chkHZMCANActiv.GetIndex(eventSender)
    Dim wValue As Short

    If bFormIsLoaded Then
      wValue = CType(IIf(chkHZMCANActiv(Index).Checked, 1, 0), Short)
      Call Kommunikation.SetValue(lHZMCANComActivParam(Index), wValue, Handle.ToInt32)
      ' The whole-tab check runs for every index except 2 and 15, and only when parameter 15 is
      ' above zero; for example, Index 3 with lHZMCANComActivParam(15) = 7 calls CheckAllTab.
      If Not (Index = 2) And Not (Index = 15) Then
        If lHZMCANComActivParam(15) > 0 Then
          CheckAllTab()
        End If
      End If
      If bInit = False Then GetNodeState(Index)
    End If

  End Sub

  Private Sub chkPEOutOn_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
    Dim Index As Short = chkPEOutOn.GetIndex(eventSender)
    Dim wValue As Short

    If bFormIsLoaded Then
      wValue = CType(IIf((chkPEOutOn(Index).CheckState = CheckState.Checked), 1, 0), Short)
      Call Kommunikation.SetValue(lPEOutOnParam(Index), wValue, Handle.ToInt32)
    End If

  End Sub


  ''' <summary>
  ''' Unlike the activation handler, this one writes even while the form is loading. Column 3 of
  ''' lAllValues holds the "apply" flags, one row per checkbox.
  ''' </summary>
  Private Sub chkAnwenden_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
    Dim Index As Short = chkAnwenden.GetIndex(eventSender)
    Dim wValue As Short

    wValue = CShort(IIf((chkAnwenden(Index).CheckState = CheckState.Checked), 1, 0))
    Call Kommunikation.SetValue(lAllValues(Index, 3), wValue, Handle.ToInt32)
    Call CheckAllTab()

  End Sub

  Private Sub chkEmpfangen_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
    Dim Index As Short = chkEmpfangen.GetIndex(eventSender)
    Dim wValue As Short

    wValue = CShort(IIf((chkEmpfangen(Index).CheckState = CheckState.Checked), 1, 0))
    ' Receive flags live in column 1, shifted down by three rows, so chkEmpfangen(0) writes
    ' lAllValues(3, 1).
    Call Kommunikation.SetValue(lAllValues(Index + 3, 1), wValue, Handle.ToInt32)
    Call CheckAllTab()

  End Sub

  Private Sub chkSenden_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
    Dim Index As Short = chkSenden.GetIndex(eventSender)
    Dim wValue As Short

    wValue = CShort(IIf((chkSenden(Index).CheckState = CheckState.Checked), 1, 0))
    ' Send flags use column 0 with no row offset, so chkSenden(2) writes lAllValues(2, 0).
    Call Kommunikation.SetValue(lAllValues(Index, 0), wValue, Handle.ToInt32)
    Call CheckAllTab()

  End Sub

  Private Sub chkSendenSensors_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
    Dim Index As Short = chkSendenSensors.GetIndex(eventSender)
    Dim wValue As Integer

    ' The sensor table is a separate array with its own tab check, so sensor flags never touch
    ' lAllValues.
    wValue = IIf((chkSendenSensors(Index).CheckState = CheckState.Checked), 1, 0)
    Call Kommunikation.SetValue(lAllSensors(Index, 0), wValue, Handle.ToInt32)
    Call CheckAllTabSensors()

  End Sub

  Private Sub cmbBaudrate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBaudrate.Enter

  End Sub

  Private Sub cmbPEType_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbPEType.SelectedIndexChanged
    Dim wLoop As Short
    Dim wPeType As Short

    If bFormIsLoaded Then
      sCmbSelected = CType(cmbPEType.Items(cmbPEType.SelectedIndex), Definitionen.Comboboxstructur)
      wPeType = sCmbSelected.lItemdata
      ' A non-empty Tag holds the item data of an earlier type. When the new selection differs
      ' from it, the first item carrying that data is removed. Exit For stops the loop at that
      ' point, so the loop does not keep running over the list after it has shrunk.
      If CStr(cmbPEType.Tag) <> "" Then
        If wPeType <> CDbl(cmbPEType.Tag) Then
          For wLoop = 0 To CShort(cmbPEType.Items.Count - 1)
            sCmbSelected = CType(cmbPEType.Items(wLoop), Definitionen.Comboboxstructur)
            If sCmbSelected.lItemdata = CInt(cmbPEType.Tag) Then
              cmbPEType.Items.RemoveAt(wLoop)
              Exit For
            End If
          Next
        End If
      End If
      ' Each checked toolstrip button gets the new type, with its Tag passed to identify the
      ' module.
      For Each tsb As ToolStripButton In tsPEModule.Items
        If tsb.Checked Then
          Call SetPEType(tsb.Tag, wPeType)
        End If
      Next
      ' The actuator total is reset, then summed over all items still in the list, only when an
      ' entry past index 0 is selected. For example, items giving 0, 2 and 4 actuators yield 6.
      ' Because the removal above runs first, a removed entry is not counted.
      wPEModulActuator = 0
      If cmbPEType.SelectedIndex > 0 Then
        For wLoop = 0 To CShort(cmbPEType.Items.Count - 1)
          sCmbSelected = cmbPEType.Items(wLoop)
          wPEModulActuator = wPEModulActuator + GetCanPEInOut(eCanPEInOut.eCanPEActuator, CType(sCmbSelected.lItemdata, Short))
        Next wLoop
      End If
      ' This holds the actuator count of the selected type alone, separate from the list-wide
      ' total.
      wPEModulActuatorAnz = GetCanPEInOut(eCanPEInOut.eCanPEActuator, wPeType)
    End If
  End Sub

  ''' <summary>
  ''' This follows the same drop-and-apply sequence as the PE type combo, without the actuator
  ''' bookkeeping.
  ''' </summary>
  Private Sub cmbACType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbACType.SelectedIndexChanged
    Dim wLoop As Short
    Dim wAcType As Short

    If bFormIsLoaded Then
      sCmbSelected = CType(cmbACType.Items(cmbACType.SelectedIndex), Definitionen.Comboboxstructur)
      wAcType = sCmbSelected.lItemdata
      If cmbACType.Tag <> "" Then
        If wAcType <> CDbl(cmbACType.Tag) Then
          For wLoop = 0 To CShort(cmbACType.Items.Count - 1)
            sCmbSelected = CType(cmbACType.Items(wLoop), Definitionen.Comboboxstructur)
            If sCmbSelected.lItemdata = CInt(cmbACType.Tag) Then
              cmbACType.Items.RemoveAt(wLoop)
              Exit For
            End If
          Next wLoop
        End If
      End If
      For Each tsb As ToolStripButton In tsACModule.Items
        If tsb.Checked Then
          Call SetACType(tsb.Tag, wAcType)
        End If
      Next
    End If

  End Sub

  Private Sub cmdSensor_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
    ' The main menu item is clicked only when it is available, so its own handler does the actual
    ' opening.
    If gfrmMain.MenuItemSensorConfig.Available Then
      gfrmMain.MenuItemSensorConfig.PerformClick()
    End If
  End Sub

  Private Sub cmdSwitch_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
    If gfrmMain.MenuItemSwitchConfig.Available Then
      gfrmMain.MenuItemSwitchConfig.PerformClick()
    End If
  End Sub

  Private Sub cmdAnalogOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAnalogOut.Click
    ' Slot 0 of frmDAConfig is the analog-output form and slot 1 the PWM form. wGlobalHandOver
    ' must be set before the form is created so it knows its mode. After Show, a
    ' wGlobalReturnValue of -1 means the form accepted. Any other value closes it again and shows
    ' a message.
    If bAnalogOutConfigActive = False Then
      wGlobalHandOver = eOutputsOn.eAnalogOut
      frmDAConfig(0) = New frmConfigOutputs
      frmDAConfig(0).MdiParent = gfrmMain
      frmDAConfig(0).Show()
      If wGlobalReturnValue = -1 Then
        Call SetPEOut(False)
      Else
        frmDAConfig(0).Close()
        NORROLIXMsgBox(sLanguage(1114) & vbCrLf & sLanguage(780), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(360), -1)
      End If
    Else
      ' An already open form is restored from minimized, or focused, unless it is already the
      ' active child. SetPEOut(False) runs in both cases.
      If GetActivChildForm() <> eChildForm.frmConfigAnalogOut Then
        If frmDAConfig(0).WindowState = FormWindowState.Minimized Then
          frmDAConfig(0).WindowState = FormWindowState.Normal
        Else
          frmDAConfig(0).Focus()
        End If
      End If
      Call SetPEOut(False)
    End If
  End Sub


  Private Sub cmdDigOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDigOut.Click
    Dim sTextMsg As String = ""

    ' The digital-output form reports failure by being disabled after Show and putting its message
    ' text in Tag. The text is read before Close, and the message box is shown only when the text
    ' is non-empty.
    If bConfigDigOutputsActive = False Then
      gfrmConfigDigOutputs = New frmConfigDigOutputs
      gfrmConfigDigOutputs.MdiParent = gfrmMain
      gfrmConfigDigOutputs.Show()
      If gfrmConfigDigOutputs.Enabled = False Then
        sTextMsg = gfrmConfigDigOutputs.Tag
        gfrmConfigDigOutputs.Enabled = True   ' Mono closes no disabled form
        gfrmConfigDigOutputs.Close()
        If sTextMsg <> "" Then
          NORROLIXMsgBox(sTextMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(464), -1)
        End If
      End If
    Else
      If GetActivChildForm() <> eChildForm.frmConfigDigOutputs Then
        If gfrmConfigDigOutputs.WindowState = FormWindowState.Minimized Then
          gfrmConfigDigOutputs.WindowState = FormWindowState.Normal
        Else
          gfrmConfigDigOutputs.Focus()
        End If
      End If
    End If

  End Sub

  Private Sub cmdPWMOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPWMOut.Click

    ' When common outputs exist, the common-output configuration takes over. Exit Sub then skips
    ' the PWM form entirely, and a message is shown if that menu item is unavailable.
    If sInOutChannel.wMaxCommonOutputCount > 0 Then
      If gfrmMain.MenuItemCommonOutputConfig.Available Then
        gfrmMain.MenuItemCommonOutputConfig.PerformClick()
      Else
        NORROLIXMsgBox(sLanguage(1357) & vbCrLf & sLanguage(780), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(1356), -1)
      End If
      Exit Sub
    End If

    If bPWMOutConfigActive = False Then
      wGlobalHandOver = eOutputsOn.ePWMOut
      frmDAConfig(1) = New frmConfigOutputs
      frmDAConfig(1).MdiParent = gfrmMain
      frmDAConfig(1).Show()
      ' This is the same accept check as the analog path, but SetPEOut is passed True for PWM.
      If wGlobalReturnValue = -1 Then
        Call SetPEOut(True)
      Else
        frmDAConfig(1).Close()
        NORROLIXMsgBox(sLanguage(1118) & vbCrLf & sLanguage(780), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(361), -1)
      End If
    Else
      If GetActivChildForm() <> eChildForm.frmConfigPWMOut Then
        If frmDAConfig(1).WindowState = FormWindowState.Minimized Then
          frmDAConfig(1).WindowState = FormWindowState.Normal
        Else
          frmDAConfig(1).Focus()
        End If
      End If
      Call SetPEOut(True)
    End If
  End Sub

  Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
    Close()
  End Sub

#End Region
End Class
