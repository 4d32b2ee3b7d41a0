Imports System.Net

''' <summary>
''' Node search over a remote UDP link (ScanUDPNetwork with bUDPComm_Remote): takes the remote
''' address and port (sUDPRemoteIP, lUDPRemotePort), then asks that address for its node through
''' the waiting window (eGetRemoteUDPNodes), which fills sUDPNodes and wUDPNodeCount. Cancel leaves
''' wGlobalReturnValue = eModalResults.Cancel so ScanUDPNetwork shows no "nothing found" message.
''' </summary>
Friend Class frmScanNet

  Private Sub frmScanNet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    SetLanguageText()
    txtRemoteIP.Text = sUDPRemoteIP
    txtRemotePort.Text = CStr(lUDPRemotePort)
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = sLanguage(713)
    lblRemotePort.Text = sLanguage(1448)
    cmdScan.Text = sLanguage(51)
    cmdCancel.Text = sLanguage(53)
  End Sub

  Private Sub cmdScan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScan.Click
    Dim oAddress As IPAddress = Nothing
    ' A wrong address or port is refused; the field keeps the focus.
    If Not IPAddress.TryParse(Trim(txtRemoteIP.Text), oAddress) Then
      txtRemoteIP.Focus()
      txtRemoteIP.SelectAll()
      Exit Sub
    End If
    If Not IsNumeric(txtRemotePort.Text) OrElse Val(txtRemotePort.Text) < 1 OrElse Val(txtRemotePort.Text) > 65535 Then
      txtRemotePort.Focus()
      txtRemotePort.SelectAll()
      Exit Sub
    End If
    sUDPRemoteIP = oAddress.ToString()
    lUDPRemotePort = CInt(Val(txtRemotePort.Text))
    wUDPNodeCount = 0
    wGlobalReturnValue = 0
    Me.Hide()
    ShowWaitingWindow(eWaitingRoutine.eGetRemoteUDPNodes, sLanguage(713), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    wUDPNodeCount = 0
    wGlobalReturnValue = eModalResults.Cancel
    Me.Close()
  End Sub

End Class
