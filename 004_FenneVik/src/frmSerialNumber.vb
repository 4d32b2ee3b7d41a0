' Reads and sets a unit's serial number and serial date, each a 16-bit word typed as digits. On
' load the form applies its language texts and start position, and when online it fetches the
' current values. Keystrokes are limited to digits and Backspace, Enter moves focus forward only
' when the value is valid, and leaving a box with an invalid value resets it to "0". OK checks
' both boxes again, passes the values to the waiting window through vGlobalHandOver, and closes
' only when that routine returns zero.
Imports FenneVik.Kommunikation

Friend Class frmSerialNumber
	Inherits System.Windows.Forms.Form

       Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
           If Me.Visible Then
               ' Runs each time the form is shown, so the help namespace picks up whatever
               ' Definitionen.sHelpFile holds at that moment.
               HelpProvider1.HelpNamespace = Definitionen.sHelpFile
           End If
       End Sub

       Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
           Me.Close()
       End Sub
       Private Sub frm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown, txtSerialNumber.KeyDown, txtSerialDate.KeyDown
           GlobalKeyHandler(eventArgs, Me)
       End Sub
       ''' <summary>
       ''' Kept empty, so connection status changes leave the form's fields untouched.
       ''' </summary>
       Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

       End Sub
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
           ' The selection is posted with BeginInvoke so it runs after focus handling ends;
           ' otherwise a mouse click that focuses the box would place the caret and undo the
           ' selection.
           BeginInvoke(Sub() SelectAllText(tBox))
       End Sub

       ''' <summary>
       ''' Shows the unit's serial number and date when online (the reply holds date, then number, as
       ''' HP_GetLevelID reads it).
       ''' </summary>
       Private Sub frmSerialNumber_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
           SetLanguageText()
           SetWinStartPos(Me)
           If bOnline AndAlso CommGetNORROLIXSerialNoDate() Then
               ' The two reads must stay in this order; swapping them would put each value in the
               ' other box.
               txtSerialDate.Text = CStr(ReadWord())
               txtSerialNumber.Text = CStr(ReadWord())
           End If
       End Sub

       ''' <summary>
       ''' Sends number and date through the waiting window (eSetSerialNumber reads them from
       ''' vGlobalHandOver); the window closes when the unit accepted them.
       ''' </summary>
       Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
           If Not IsWordText(txtSerialNumber.Text) Then
               txtSerialNumber.Focus()
               Exit Sub
           End If
           If Not IsWordText(txtSerialDate.Text) Then
               txtSerialDate.Focus()
               Exit Sub
           End If
           ' The array holds the number first and the date second, the reverse of the order in
           ' which Load reads them.
           vGlobalHandOver = New Object() {CInt(txtSerialNumber.Text), CInt(txtSerialDate.Text)}
           ShowWaitingWindow(eWaitingRoutine.eSetSerialNumber, sLanguage(460), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
           ' Any nonzero return leaves the form open with its values, so the user can retry.
           If sWaiting.wReturnValue = 0 Then
               Me.Close()
           Else
               NORROLIXMsgBox(sLanguage(20), MsgBoxStyle.Exclamation, sLanguage(460), -1)
           End If
       End Sub

       ''' <summary>
       ''' Both values are words: digits only, 0 to 65535.
       ''' </summary>
       Private Function IsWordText(ByVal sText As String) As Boolean
           ' The empty check comes first; for example, "65536" is all digits, but Val gives 65536,
           ' which exceeds the limit, so it is rejected.
           Return sText <> "" AndAlso sText.All(Function(c) Char.IsDigit(c)) AndAlso Val(sText) <= 65535
       End Function

       Private Sub txtSerialNumber_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
           DigitKeyPress(txtSerialNumber, txtSerialDate, eventArgs)
       End Sub

       Private Sub txtSerialDate_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
           DigitKeyPress(txtSerialDate, cmdOk, eventArgs)
       End Sub

       ''' <summary>
       ''' Lets digits and Backspace through; Enter moves on to oNext.
       ''' </summary>
       Private Sub DigitKeyPress(ByVal oBox As TextBox, ByVal oNext As Control, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
           If eventArgs.KeyChar = Chr(13) Then
               ' Enter is marked handled so it never reaches the box as text.
               eventArgs.Handled = True
               ' Focus moves on only for a valid word, so "70000" keeps the caret in this box.
               If IsWordText(oBox.Text) Then oNext.Focus()
           ElseIf Not Char.IsDigit(eventArgs.KeyChar) And eventArgs.KeyChar <> Chr(8) Then
               eventArgs.Handled = True
           End If
       End Sub

       Private Sub txtSerialNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
           ' Leaving with an empty or too large value stores "0", so the box always holds a valid
           ' word afterward.
           If Not IsWordText(txtSerialNumber.Text) Then txtSerialNumber.Text = "0"
       End Sub

       Private Sub txtSerialDate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
           If Not IsWordText(txtSerialDate.Text) Then txtSerialDate.Text = "0"
       End Sub
End Class
