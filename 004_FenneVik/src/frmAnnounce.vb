''' <summary>
''' Info > Was ist neu?: shows the release notes of the resource news_en.
''' </summary>
Friend Class frmAnnounce

  Private Sub frmAnnounce_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    SetLanguageText()
    ' The resource may hold bare line feeds; the text box breaks lines only on CR LF.
    txtNews.Text = Replace(Replace(My.Resources.news_en, vbCrLf, vbLf), vbLf, vbCrLf)
    txtNews.SelectionStart = 0
    txtNews.SelectionLength = 0
  End Sub

  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    If gfrmMain IsNot Nothing Then Me.Text = Replace(gfrmMain.MenuItemNews.Text, "&", "")
    cmdClose.Text = sLanguage(168)
  End Sub

  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

End Class
