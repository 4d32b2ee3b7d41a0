''' <summary>
''' PIN of the packager files (bPackagerSecurePIN). bNewOrCheckPin True: a new PIN is typed twice
''' and stored (as its SHA-256 hash, registry section "Packager"); False: the typed PIN is checked
''' against the stored one. wGlobalReturnValue is 1 when a PIN was stored or matched, else 0.
''' </summary>
Friend Class frmPIN

  Public bNewOrCheckPin As Boolean

  Private Const sSection As String = "Packager"

  Private Sub frmPIN_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    wGlobalReturnValue = 0
    SetLanguageText()
    lblPINRepeat.Visible = bNewOrCheckPin
    txtPINRepeat.Visible = bNewOrCheckPin
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    cmdOk.Text = sLanguage(51)
    cmdCancel.Text = sLanguage(53)
  End Sub

  ''' <summary>
  ''' Hex SHA-256 of the PIN; only this is kept.
  ''' </summary>
  Public Shared Function GetPinHash(ByVal sPin As String) As String
    Using oSha As New System.Security.Cryptography.SHA256Managed
      Dim bHash() As Byte = oSha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(sPin))
      Return BitConverter.ToString(bHash).Replace("-", "")
    End Using
  End Function

  Private Sub txtPIN_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtPIN.KeyPress, txtPINRepeat.KeyPress
    ' Digits only.
    If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> Chr(8) And e.KeyChar <> Chr(13) Then e.Handled = True
  End Sub

  Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
    If txtPIN.Text = "" Then
      txtPIN.Focus()
      Exit Sub
    End If
    If bNewOrCheckPin Then
      If txtPIN.Text <> txtPINRepeat.Text Then
        NORROLIXMsgBox(sLanguage(20), MsgBoxStyle.Exclamation, Me.Text, -1)
        txtPINRepeat.Text = ""
        txtPINRepeat.Focus()
        Exit Sub
      End If
      SetRegistry(sSection, "SecurePIN", GetPinHash(txtPIN.Text))
      bPackagerSecurePIN = True
      wGlobalReturnValue = 1
    Else
      If CStr(GetRegistry(sSection, "SecurePIN", "")) <> GetPinHash(txtPIN.Text) Then
        NORROLIXMsgBox(sLanguage(20), MsgBoxStyle.Exclamation, Me.Text, -1)
        txtPIN.Text = ""
        txtPIN.Focus()
        Exit Sub
      End If
      wGlobalReturnValue = 1
    End If
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    Me.Close()
  End Sub

End Class
