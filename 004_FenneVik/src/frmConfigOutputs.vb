Imports C1.Win.C1FlexGrid

''' <summary>
''' Configuration of the analog (frmDAConfig(0)) or PWM outputs (frmDAConfig(1)), chosen by
''' wGlobalHandOver (eOutputsOn) when the window is created: one row per output parameter of
''' sInOutChannel.lAnalogOutTab, or lPWMOutTab and lPWMOutFrequencyTab. wGlobalReturnValue is -1
''' after Load when the unit has such outputs; otherwise the caller closes the window with a message.
''' </summary>
Friend Class frmConfigOutputs

  Private Const sSection As String = "OutputsConfig"

  Private Sub frmConfigOutputs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Cursor.Current = Cursors.WaitCursor
    bPWM = (wGlobalHandOver = eOutputsOn.ePWMOut)
    InitConfigGrid(flxGrd)
    Dim wRows As Integer = 0
    With sInOutChannel
      If bPWM Then
        wRows += AddOutputRows(.lPWMOutTab, "PWM")
        wRows += AddOutputRows(.lPWMOutFrequencyTab, "PWM f")
      Else
        wRows += AddOutputRows(.lAnalogOutTab, "AO")
      End If
    End With
    wGlobalReturnValue = If(wRows > 0, -1, 0)
    If Not Files.IniLoadPos(Me, sSection) Then
      If gfrmMain IsNot Nothing Then
        Left = CInt((gfrmMain.Width - Width) / 2)
        Top = CInt((gfrmMain.Height - Height) / 3)
      End If
    End If
    ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)
    SetLanguageText()
    If bPWM Then
      bPWMOutConfigActive = True
    Else
      bAnalogOutConfigActive = True
    End If
    tmrUpdate.Enabled = True
    Cursor.Current = Cursors.Default
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = Replace(sLanguage(If(bPWM, 361, 360)), "&", "")
    cmdClose.Text = sLanguage(168)
    SetConfigGridCaptions(flxGrd)
  End Sub

  Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
    ' Values are edited only with full access while online or offline with a definition loaded.
    flxGrd.AllowEditing = bFenneVikFullAccess
    UpdateConfigGrid(flxGrd)
  End Sub

  Private Sub flxGrd_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxGrd.AfterEdit
    ConfigGridAfterEdit(flxGrd, e.Row, e.Col)
  End Sub

  Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
    ' Values are polled only while online.
    If bOnline Then UpdateConfigGrid(flxGrd)
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub frmConfigOutputs_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  Private Sub frmConfigOutputs_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    tmrUpdate.Enabled = False
    Files.IniSavePos(Me, sSection)
    If bPWM Then
      bPWMOutConfigActive = False
    Else
      bAnalogOutConfigActive = False
    End If
  End Sub

  Private bPWM As Boolean

  Private Function AddOutputRows(ByVal lTab() As Integer, ByVal sName As String) As Integer
    Dim wRows As Integer = 0
    If lTab Is Nothing Then Return 0
    For i As Integer = 0 To UBound(lTab)
      If AddConfigGridRow(flxGrd, lTab(i), sName & " " & CStr(i + 1)) Then wRows += 1
    Next
    Return wRows
  End Function

  ''' <summary>
  ''' MainModule.ResetAllTestMode: this screen sets no output into test mode, so nothing is left to reset.
  ''' </summary>
  Public Function ResetTestMode() As Boolean
    Return True
  End Function

End Class
