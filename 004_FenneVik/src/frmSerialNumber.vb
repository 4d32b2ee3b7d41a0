Imports FenneVik.Kommunikation

Friend Class frmSerialNumber
	Inherits System.Windows.Forms.Form

       Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
           If Me.Visible Then
               ' Read each time the form is shown, so the current help file is used.
               HelpProvider1.HelpNamespace = Definitionen.sHelpFile
           End If
       End Sub

       Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
           Me.Close()
       End Sub
       Private Sub frm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, txtSerialNumber.KeyDown, txtSerialDate.KeyDown
           GlobalKeyHandler(eventArgs, Me)
       End Sub
       Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

       End Sub
       ''' <summary>
       ''' Replaces the German designer texts with the chosen language's strings.
       ''' </summary>
       Public Sub SetLanguageText()
           SetFormFont(Me)
           Me.Text = sLanguage(460)
           ssSerie.Text = sLanguage(460)
           lblSerialNumber.Text = sLanguage(461)
           lblSerialDate.Text = sLanguage(462)
           cmdOk.Text = sLanguage(51)
           cmdCancel.Text = sLanguage(53)
       End Sub
       Private Sub txt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialDate.Enter, txtSerialNumber.Enter
           Dim tBox As TextBox = eventSender
           ' Select-all is queued until focus handling ends, because selecting inside Enter can
           ' be cleared by the mouse click that gave the box focus.
           BeginInvoke(Sub() SelectAllText(tBox))
       End Sub
End Class
