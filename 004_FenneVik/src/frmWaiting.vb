''' <summary>
''' Modal wait window of modWait.ShowWaitingWindow: shows sWaiting's title and message, runs
''' sWaiting.eSubroutine through modWait.ExecSubRoutine once it is on screen and closes when the
''' routine returns. The routine runs on the window's own thread, so it may create and fill forms.
''' </summary>
Friend Class frmWaiting

  Private bStarted As Boolean

  ''' <summary>
  ''' Lays the window out for sWaiting.eType: the message line for the eMsg* types, a running bar for
  ''' the animated types and a bar filled from sWaiting.lProgressBytesCount for the eProgBar types.
  ''' </summary>
  Public Sub InitWaiting()
    Select Case sWaiting.eType
      Case eWaitingType.eMsgOnly
        lblMessage.Visible = True
        panWaiting.Visible = False
      Case eWaitingType.eMsgAndAniProgBar, eWaitingType.eAniProgBarOnly
        lblMessage.Visible = (sWaiting.eType = eWaitingType.eMsgAndAniProgBar)
        panWaiting.Visible = True
        panWaiting.Style = ProgressBarStyle.Marquee
      Case Else
        lblMessage.Visible = (sWaiting.eType = eWaitingType.eMsgAndProgBar)
        panWaiting.Visible = True
        panWaiting.Style = ProgressBarStyle.Continuous
        panWaiting.Minimum = 0
        panWaiting.Maximum = wWaitProgBarMax
        panWaiting.Value = 0
    End Select
  End Sub

  ''' <summary>
  ''' Shows sWaiting.lProgressBytesCount out of sWaiting.lBytesForProgressBar on the bar (0 to
  ''' wWaitProgBarMax); called from the routine while it runs.
  ''' </summary>
  Public Sub SetProgBarValue()
    If Me.InvokeRequired Then
      Me.BeginInvoke(New MethodInvoker(AddressOf SetProgBarValue))
      Exit Sub
    End If
    Dim lValue As Long = 0
    If sWaiting.lBytesForProgressBar > 0 Then
      lValue = CLng(sWaiting.lProgressBytesCount) * wWaitProgBarMax \ sWaiting.lBytesForProgressBar
    End If
    If lValue > wWaitProgBarMax Then lValue = wWaitProgBarMax
    If lValue < 0 Then lValue = 0
    If panWaiting.Maximum <> wWaitProgBarMax Then panWaiting.Maximum = wWaitProgBarMax
    panWaiting.Value = CInt(lValue)
    panWaiting.Refresh()
    Application.DoEvents()
  End Sub

  Private Sub frmWaiting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    SetFormFont(Me, "lblTitle")
    Me.Text = "FenneVik"
    InitWaiting()
  End Sub

  Private Sub frmWaiting_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    If bStarted Then Exit Sub
    bStarted = True
    Me.Refresh()
    ' Posted, so the window is painted before the routine takes the thread.
    Me.BeginInvoke(New MethodInvoker(AddressOf RunSubRoutine))
  End Sub

  Private Sub RunSubRoutine()
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
    Application.DoEvents() ' lets the pending paint of title and message through before the routine takes the thread
    Try
      ExecSubRoutine(sWaiting.eSubroutine)
    Finally
      bFormWaitingActive = False
      System.Windows.Forms.Cursor.Current = Cursors.Default
      Me.Close()
    End Try
  End Sub

End Class
