''' <summary>
''' Message box of MsgClass.MessageEx: up to three buttons set by LoadMsgStyle, an icon set by
''' LoadmbStyle, an optional check box and an optional close timer. The button pressed is left in
''' MsgTag as a MsgBoxResult value (the timer closes with the default, first button).
''' </summary>
Friend Class frmMsgBox

  Private wAutoCloseSeconds As Integer
  Private lResult(2) As MsgBoxResult

  ''' <summary>
  ''' Sets the buttons' texts and results for the box style; unused buttons are hidden.
  ''' </summary>
  Public Sub LoadMsgStyle(ByVal mButtons As norrolixMsgboxStyle)
    Dim sText() As String
    Select Case mButtons
      Case norrolixMsgboxStyle.Inf_YesNo
        sText = {"&Yes", "&No"}
        lResult = {MsgBoxResult.Yes, MsgBoxResult.No, MsgBoxResult.Cancel}
      Case norrolixMsgboxStyle.Inf_Retry
        sText = {"&Retry"}
        lResult = {MsgBoxResult.Retry, MsgBoxResult.Cancel, MsgBoxResult.Cancel}
      Case norrolixMsgboxStyle.Inf_OKCancel
        sText = {"OK", "Cancel"}
        lResult = {MsgBoxResult.Ok, MsgBoxResult.Cancel, MsgBoxResult.Cancel}
      Case norrolixMsgboxStyle.Inf_RetryCancel
        sText = {"&Retry", "Cancel"}
        lResult = {MsgBoxResult.Retry, MsgBoxResult.Cancel, MsgBoxResult.Cancel}
      Case norrolixMsgboxStyle.Inf_YesNoCancel
        sText = {"&Yes", "&No", "Cancel"}
        lResult = {MsgBoxResult.Yes, MsgBoxResult.No, MsgBoxResult.Cancel}
      Case Else
        sText = {"OK"}
        lResult = {MsgBoxResult.Ok, MsgBoxResult.Ok, MsgBoxResult.Ok}
    End Select
    Dim oButtons() As Button = {btnMess_1, btnMess_2, btnMess_3}
    For i As Integer = 0 To 2
      oButtons(i).Visible = (i <= UBound(sText))
      If i <= UBound(sText) Then oButtons(i).Text = sText(i)
    Next
    ' The shown buttons stand right-aligned, the first one leftmost.
    Dim lRight As Integer = Me.ClientSize.Width - 12
    For i As Integer = UBound(sText) To 0 Step -1
      oButtons(i).Left = lRight - oButtons(i).Width
      lRight = oButtons(i).Left - 6
    Next
    Me.AcceptButton = btnMess_1
    MsgTag = lResult(0)
  End Sub

  ''' <summary>
  ''' Shows the system icon of the style.
  ''' </summary>
  Public Sub LoadmbStyle(ByVal mStyle As norrolixMsgBtnStyle)
    Dim oIcon As Icon
    Select Case mStyle
      Case norrolixMsgBtnStyle.mb_Critical
        oIcon = SystemIcons.Error
      Case norrolixMsgBtnStyle.mb_Exclamation
        oIcon = SystemIcons.Exclamation
      Case norrolixMsgBtnStyle.mb_Question
        oIcon = SystemIcons.Question
      Case Else
        oIcon = SystemIcons.Information
    End Select
    picIcon.Image = oIcon.ToBitmap()
  End Sub

  ''' <summary>
  ''' ac_0Sec leaves the box open; ac_10Secs to ac_40Secs close it after 10 to 40 seconds.
  ''' </summary>
  Public Sub AutoCloseMe(ByVal AutoClose As norrolixAutoCloseTimer)
    wAutoCloseSeconds = CInt(AutoClose) * 10
    tmrAutoClose.Enabled = (wAutoCloseSeconds > 0)
  End Sub

  Private Sub tmrAutoClose_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrAutoClose.Tick
    wAutoCloseSeconds -= 1
    If wAutoCloseSeconds <= 0 Then
      tmrAutoClose.Enabled = False
      MsgTag = lResult(0)
      Me.Close()
    End If
  End Sub

  Private Sub btnMess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMess_1.Click, btnMess_2.Click, btnMess_3.Click
    If sender Is btnMess_1 Then
      MsgTag = lResult(0)
    ElseIf sender Is btnMess_2 Then
      MsgTag = lResult(1)
    Else
      MsgTag = lResult(2)
    End If
    tmrAutoClose.Enabled = False
    Me.Close()
  End Sub

End Class
