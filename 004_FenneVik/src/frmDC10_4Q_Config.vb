Imports C1.Win.C1FlexGrid

''' <summary>
''' Configuration screen of the DC10_4Q module (Regler > Konfiguration, menu text sLanguage(1782)): a grid
''' of the module's parameters from the loaded .par definition (the function of channel n is parameter kDC10_4Q_ConfigBase + n),
''' their values read from sParams and written to the unit through the communication module.
''' </summary>
Friend Class frmDC10_4Q_Config

  Private Const sSection As String = "DC10_4Q_Config"

  Private Sub frmDC10_4Q_Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Cursor.Current = Cursors.WaitCursor
    InitConfigGrid(flxGrd)
    For wChannel As Integer = 0 To kDC10_4Q_Max_IoChannels - 1
      AddConfigGridRow(flxGrd, kDC10_4Q_ConfigBase + wChannel, CStr(wChannel + 1))
    Next
    If Not Files.IniLoadPos(Me, sSection) Then
      If gfrmMain IsNot Nothing Then
        Left = CInt((gfrmMain.Width - Width) / 2)
        Top = CInt((gfrmMain.Height - Height) / 3)
      End If
    End If
    ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)
    SetLanguageText()
    bDC10_4Q_ConfigActive = True
    tmrUpdate.Enabled = True
    Cursor.Current = Cursors.Default
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = Replace(sLanguage(1782), "&", "")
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

  Private Sub frmDC10_4Q_Config_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  Private Sub frmDC10_4Q_Config_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    tmrUpdate.Enabled = False
    Files.IniSavePos(Me, sSection)
    bDC10_4Q_ConfigActive = False
  End Sub

End Class
