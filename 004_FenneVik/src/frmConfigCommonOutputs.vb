Imports C1.Win.C1FlexGrid

''' <summary>
''' Configuration of the common outputs (Regler > Konfiguration, frmConfigHZMCAN's PWM button when
''' sInOutChannel.wMaxCommonOutputCount > 0): per output its assignment, value and destination
''' parameters (sInOutChannel.lCommonOutputFirstAssign/Value/Destination + output index).
''' </summary>
Friend Class frmConfigCommonOutputs

  Private Const sSection As String = "CommonOutputsConfig"

  Private Sub frmConfigCommonOutputs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Cursor.Current = Cursors.WaitCursor
    InitConfigGrid(flxGrd)
    With sInOutChannel
      For i As Integer = 0 To .wMaxCommonOutputCount - 1
        AddConfigGridRow(flxGrd, .lCommonOutputFirstAssign + i, "CO " & CStr(i + 1))
        AddConfigGridRow(flxGrd, .lCommonOutputFirstValue + i, "CO " & CStr(i + 1))
        AddConfigGridRow(flxGrd, .lCommonOutputFirstDestination + i, "CO " & CStr(i + 1))
      Next
    End With
    If Not Files.IniLoadPos(Me, sSection) Then
      If gfrmMain IsNot Nothing Then
        Left = CInt((gfrmMain.Width - Width) / 2)
        Top = CInt((gfrmMain.Height - Height) / 3)
      End If
    End If
    ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)
    SetLanguageText()
    bCommonOutputConfigActive = True
    tmrUpdate.Enabled = True
    Cursor.Current = Cursors.Default
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = Replace(sLanguage(1355), "&", "")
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

  Private Sub frmConfigCommonOutputs_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  Private Sub frmConfigCommonOutputs_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    tmrUpdate.Enabled = False
    Files.IniSavePos(Me, sSection)
    bCommonOutputConfigActive = False
  End Sub

  ''' <summary>
  ''' MainModule.ResetAllTestMode: this screen sets no output into test mode, so nothing is left to reset.
  ''' </summary>
  Public Function ResetTestMode() As Boolean
    Return True
  End Function

End Class
