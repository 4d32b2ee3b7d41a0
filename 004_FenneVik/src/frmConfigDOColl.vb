Imports C1.Win.C1FlexGrid

''' <summary>
''' Configuration of one DO collection (frmDOColl(wActDOColl), Regler > Konfiguration > DO
''' collection): per entry its assignment and value parameters, sInOutChannel.lCollectionFirstAssign
''' and lCollectionFirstValue + collection index * wMaxCollection + entry.
''' </summary>
Friend Class frmConfigDOColl

  Private Const sSection As String = "DOCollConfig"

  Private Sub frmConfigDOColl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Cursor.Current = Cursors.WaitCursor
    wCollIndex = wActDOColl
    InitConfigGrid(FlxGrd)
    With sInOutChannel
      For i As Integer = 0 To .wMaxCollection - 1
        AddConfigGridRow(FlxGrd, .lCollectionFirstAssign + wCollIndex * .wMaxCollection + i, "DO " & CStr(i + 1))
        AddConfigGridRow(FlxGrd, .lCollectionFirstValue + wCollIndex * .wMaxCollection + i, "DO " & CStr(i + 1))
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
    bActiveDOColl(wCollIndex) = True
    bDOCollConfigActive = True
    tmrUpdate.Enabled = True
    Cursor.Current = Cursors.Default
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = Replace(gfrmMain.MenuItemDOCollection.Text, "&", "") & " " & CStr(wCollIndex + 1)
    cmdClose.Text = sLanguage(168)
    SetConfigGridCaptions(FlxGrd)
  End Sub

  Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
    ' Values are edited only with full access while online or offline with a definition loaded.
    FlxGrd.AllowEditing = bFenneVikFullAccess
    UpdateConfigGrid(FlxGrd)
  End Sub

  Private Sub FlxGrd_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxGrd.AfterEdit
    ConfigGridAfterEdit(FlxGrd, e.Row, e.Col)
  End Sub

  Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
    ' Values are polled only while online.
    If bOnline Then UpdateConfigGrid(FlxGrd)
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub frmConfigDOColl_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  Private Sub frmConfigDOColl_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    tmrUpdate.Enabled = False
    Files.IniSavePos(Me, sSection)
    bActiveDOColl(wCollIndex) = False
    bDOCollConfigActive = bActiveDOColl.Contains(True)
  End Sub

  Private wCollIndex As Integer

End Class
