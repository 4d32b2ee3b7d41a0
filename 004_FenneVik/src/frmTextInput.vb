' Dialog for entering or editing an annotation text. The caller sets sAnnoText, the form shows it
' on load, OK writes the edited text back before closing, and Cancel closes with sAnnoText
' unchanged.
#Region "Imports"

Imports PLC

#End Region

Friend Class frmTextInput 
#Region "Attributes"

  ''' <summary>
  ''' Carries the text in and out; callers read it after the form closes.
  ''' </summary>
  Public sAnnoText As String

#End Region

#Region "frmTextInput_Load"
  Private Sub frmTextInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    SetWinStartPos(Me)
    txtComment.Text = sAnnoText
    SetLanguageText()
  End Sub
#End Region

#Region "SetLanguageText"
  Public Sub SetLanguageText()
    SetFormFont(Me, "")
    ' Text for the whole Form
    cmdOk.Text = sLanguage(51)
    cmdCancel.Text = sLanguage(53)
    Me.Text = sLanguage(2147)
  End Sub
#End Region

#Region " ConnectionStatusChange "
  ''' <summary>
  ''' Accepts communication status notifications and ignores them.
  ''' </summary>
  Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

  End Sub
#End Region

#Region " MMI itself "

#Region " MMI cmdOK "
  Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click

    sAnnoText = txtComment.Text
    Me.Close()

  End Sub
#End Region

#Region " MMI cmdCancel "
  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

    Me.Close()

  End Sub
#End Region

  ''' <summary>
  ''' Focus returns to the text box each time the form is activated.
  ''' </summary>
  Private Sub frmTextInput_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    txtComment.Select()
  End Sub
#End Region

End Class
