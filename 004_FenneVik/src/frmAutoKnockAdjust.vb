Imports C1.Win.C1FlexGrid

''' <summary>
''' Automatic knock adjust (Regler > Autom. Klopfabgleich, MainModule.AutomaticKnockAdjust), modal.
''' Lists the knock parameters of the loaded .par definition (name holds "Knock"); Start reads their
''' values from the unit, and the result window shows what was read. wGlobalReturnValue on return:
''' 0 done, 1 cancelled (closed without Start), 3 a read failed (communication error).
''' </summary>
Friend Class frmAutoKnockAdjust

  ''' <summary>
  ''' Parameter numbers with the values read by the last Start, for frmAutoKnockAdjustResult.
  ''' </summary>
  Public Shared oLastResult As New List(Of KeyValuePair(Of Integer, String))

  Private Sub frmAutoKnockAdjust_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    wGlobalReturnValue = 1
    InitConfigGrid(flxGrd)
    flxGrd.AllowEditing = False
    AddConfigGridRowsByName(flxGrd, "Knock")
    SetLanguageText()
    cmdStart.Enabled = bOnline And flxGrd.Rows.Count > flxGrd.Rows.Fixed
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    If gfrmMain IsNot Nothing Then Me.Text = Replace(gfrmMain.MenuItemAutoKnockAdjust.Text, "&", "")
    cmdClose.Text = sLanguage(53)
    SetConfigGridCaptions(flxGrd)
  End Sub

  Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
    cmdStart.Enabled = False
    Cursor.Current = Cursors.WaitCursor
    oLastResult.Clear()
    wGlobalReturnValue = 0
    For lRow As Integer = flxGrd.Rows.Fixed To flxGrd.Rows.Count - 1
      Dim lNumber As Integer = CInt(flxGrd.Rows(lRow).UserData)
      If Not GetValue(lNumber, False) Then
        wGlobalReturnValue = 3
        Exit For
      End If
      Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
      oLastResult.Add(New KeyValuePair(Of Integer, String)(lNumber, GetConfigGridValueText(lIndex)))
    Next
    UpdateConfigGrid(flxGrd)
    Cursor.Current = Cursors.Default
    Me.Close()
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

End Class
