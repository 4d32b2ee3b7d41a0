''' <summary>
''' Warning shown before a remote UDP link (bUDPComm_Remote) is started. Only OK, enabled once the
''' warning is ticked as read, sets bRemoteComm_WarningAccept; it stays set for the session.
''' </summary>
Friend Class frmWarning

  Private Sub frmWarning_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    picIcon.Image = SystemIcons.Warning.ToBitmap()
    SetLanguageText()
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = sLanguage(138)
    cmdOk.Text = sLanguage(51)
    cmdCancel.Text = sLanguage(53)
  End Sub

  Private Sub chkAccept_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAccept.CheckedChanged
    cmdOk.Enabled = chkAccept.Checked
  End Sub

  Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
    bRemoteComm_WarningAccept = True
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    Me.Close()
  End Sub

End Class
