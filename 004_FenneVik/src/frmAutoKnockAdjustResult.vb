Imports C1.Win.C1FlexGrid

''' <summary>
''' Result of the automatic knock adjust (MainModule.AutomaticKnockAdjust, after a successful
''' frmAutoKnockAdjust): the knock parameters with the values the adjust read from the unit.
''' </summary>
Friend Class frmAutoKnockAdjustResult

  Private Sub frmAutoKnockAdjustResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    InitConfigGrid(flxGrd)
    flxGrd.AllowEditing = False
    For Each oResult As KeyValuePair(Of Integer, String) In frmAutoKnockAdjust.oLastResult
      If AddConfigGridRow(flxGrd, oResult.Key, "") Then
        flxGrd.Item(flxGrd.Rows.Count - 1, eConfigGridCols.Value) = oResult.Value
      End If
    Next
    SetLanguageText()
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    If gfrmMain IsNot Nothing Then Me.Text = Replace(gfrmMain.MenuItemAutoKnockAdjust.Text, "&", "")
    cmdClose.Text = sLanguage(168)
    SetConfigGridCaptions(flxGrd)
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

End Class
