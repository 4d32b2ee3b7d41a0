Imports C1.Win.C1FlexGrid

''' <summary>
''' Injector code (Regler > Konfiguration > Injektorcode, menu text sLanguage(727)): the injector
''' class parameters of the cylinders in the loaded .par definition (name holds "Injector" or
''' "class"), edited in place and written to the unit. Without such parameters the window disables
''' itself while loading, and MenuItemCylinderClass_Click closes it with its message.
''' </summary>
Friend Class frmCylinderClass

  Private Const sSection As String = "CylinderClass"

  Private Sub frmCylinderClass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Me.Tag = eChildForm.CylinderClass
    InitConfigGrid(flxGrd)
    If AddConfigGridRowsByName(flxGrd, "Injector|class") = 0 Then
      Me.Enabled = False
      Exit Sub
    End If
    Files.IniLoadPos(Me, sSection)
    ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)
    SetLanguageText()
    bCylinderClassActive = True
    tmrUpdate.Enabled = True
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    Me.Text = Replace(sLanguage(727), "&", "")
    cmdClose.Text = sLanguage(168)
    SetConfigGridCaptions(flxGrd)
  End Sub

  Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
    flxGrd.AllowEditing = bFenneVikFullAccess
    UpdateConfigGrid(flxGrd)
  End Sub

  Private Sub flxGrd_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxGrd.AfterEdit
    ConfigGridAfterEdit(flxGrd, e.Row, e.Col)
  End Sub

  Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
    If bOnline Then UpdateConfigGrid(flxGrd)
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub frmCylinderClass_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  ''' <summary>
  ''' Mono ignores the close message of a disabled window, so the menu's Close after a load without
  ''' injector parameters would leave it on screen: it is disposed instead.
  ''' </summary>
  Protected Overrides Sub WndProc(ByRef m As Message)
    If m.Msg = &H10 AndAlso Not Me.Enabled Then
      Me.Dispose()
      Exit Sub
    End If
    MyBase.WndProc(m)
  End Sub

  Private Sub frmCylinderClass_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    tmrUpdate.Enabled = False
    If Me.Enabled Then Files.IniSavePos(Me, sSection)
    bCylinderClassActive = False
  End Sub

End Class
