Imports C1.Win.C1FlexGrid

''' <summary>
''' Configuration screen of the StG_EC module (Regler > Konfiguration, menu text sLanguage(1923)): a grid
''' of the module's parameters from the loaded .par definition (the function of channel n is parameter kStG_EC_ConfigBase + n),
''' their values read from sParams and written to the unit through the communication module.
''' </summary>
Friend Class frmStG_EC_Config

  Private Const sSection As String = "StG_EC_Config"

  Private Sub frmStG_EC_Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Cursor.Current = Cursors.WaitCursor
    InitConfigGrid(flxGrd)
    For wChannel As Integer = 0 To kStG_EC_Max_IoChannels - 1
      AddConfigGridRow(flxGrd, kStG_EC_ConfigBase + wChannel, CStr(wChannel + 1))
    Next
    If Not Files.IniLoadPos(Me, sSection) Then
      If gfrmMain IsNot Nothing Then
        Left = CInt((gfrmMain.Width - Width) / 2)
        Top = CInt((gfrmMain.Height - Height) / 3)
      End If
    End If
    ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)
    SetLanguageText()
    bStG_EC_ConfigActive = True
    tmrUpdate.Enabled = True
    Cursor.Current = Cursors.Default
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = Replace(sLanguage(1923), "&", "")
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

  Private Sub frmStG_EC_Config_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  Private Sub frmStG_EC_Config_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    tmrUpdate.Enabled = False
    Files.IniSavePos(Me, sSection)
    bStG_EC_ConfigActive = False
  End Sub

End Class
