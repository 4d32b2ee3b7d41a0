' Dialog that shows and edits the measuring and reference coil corrections and the hardware
' identification: serial number and date, five PPS parts, board year, week and number, and an
' optional SAE flag. Load joins the indexed text boxes into arrays, keeps a copy of both
' corrections, fills the fields from sHWIdent and, when online, builds a read set that tmrCoils
' polls for the live coil values. Each identification box stores its text in strLastValue on
' Enter. Arrow keys step its value through NumericKeyHandler or AsciiKeyHandler, and on Leave
' CheckValue tests it and restores the stored text on failure. OK checks every field again and
' sends the data through the Comm routines, Cancel writes the kept corrections back, and
' ConnectionStatusChange switches the timer, set and buttons as the link and access rights change.
Option Strict Off
Option Explicit On
Partial Friend Class frmInitEMR
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Correction values read at Load, so that Cancel can write them back after Enter or Leave has
	''' already committed edits through ParamBoxKeyPress.
	''' </summary>
	Private fMessValue As Double
	Private fRefValue As Double
	Private fSerialDate As Double
	Private fSerialNumber As Double
	''' <summary>
	''' Text of the identification box that last got focus; Escape and a failed Leave check restore
	''' it. One field serves all boxes because only one box holds focus at a time.
	''' </summary>
	Private strLastValue As String = ""
	''' <summary>
	''' Number from Kommunikation.GetNewSetNumber under which the two coil readings are built,
	''' polled and cleared.
	''' </summary>
	Private wCoilsSetNumber As Integer
	
    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible = True Then
            ' The help file is set again every time the form becomes visible, so the current value
            ' of Definitionen.sHelpFile is used.
            Me.HelpProvider1.HelpNamespace = Definitionen.sHelpFile
        End If
    End Sub


    ''' <summary>
    ''' Arrow-key stepping for numeric boxes. Down raises the value and Up lowers it: by 100 with
    ''' Ctrl, by 10 with Shift, otherwise by 1. The large steps stop at the limit, while the single
    ''' step wraps to the other end. Every result goes through StringFillUp with "0" and width wLen,
    ''' and the whole text is then selected so the next keystroke replaces it.
    ''' </summary>
    Private Sub NumericKeyHandler(ByRef oTextBox As System.Windows.Forms.TextBox, ByVal e As System.Windows.Forms.KeyEventArgs, ByVal lMin As Integer, ByVal lMax As Integer, ByVal wLen As Short)
        Dim lCurrentValue As Integer
        System.Windows.Forms.Application.DoEvents()
        With oTextBox
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Down
                    If IsNumeric(.Text) Then
                        lCurrentValue = CInt(.Text)
                        If e.Control Then
                            ' Example with lMin 0, lMax 99 and value 95: Ctrl+Down gives 195,
                            ' which is not below 99, so the box shows lMax, "99".
                            If lCurrentValue + 100 < lMax Then
                                .Text = StringFillUp(CStr(lCurrentValue + 100), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMax), "0", wLen)
                            End If
                        ElseIf e.Shift Then
                            If lCurrentValue + 10 < lMax Then
                                .Text = StringFillUp(CStr(lCurrentValue + 10), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMax), "0", wLen)
                            End If
                        Else
                            ' Only the single step wraps. With lMax 99, Down on 99 is not below
                            ' the limit, so the box restarts at lMin; on a two-digit box that is
                            ' "00".
                            If lCurrentValue < lMax Then
                                .Text = StringFillUp(CStr(lCurrentValue + 1), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMin), "0", wLen)
                            End If
                        End If
                    Else
                        ' A box whose text is not numeric, including an empty one, restarts at
                        ' lMin on Down and at lMax on Up.
                        .Text = StringFillUp(CStr(lMin), "0", wLen)
                    End If
                    .SelectionStart = 0
                    .SelectionLength = wLen
                Case System.Windows.Forms.Keys.Up
                    If IsNumeric(.Text) Then
                        lCurrentValue = CInt(.Text)
                        If e.Control Then
                            If lCurrentValue - 100 > lMin Then
                                .Text = StringFillUp(CStr(lCurrentValue - 100), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMin), "0", wLen)
                            End If
                        ElseIf e.Shift Then
                            If lCurrentValue - 10 > lMin Then
                                .Text = StringFillUp(CStr(lCurrentValue - 10), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMin), "0", wLen)
                            End If
                        Else
                            If lCurrentValue > lMin Then
                                .Text = StringFillUp(CStr(CInt(.Text) - 1), "0", wLen)
                            Else
                                .Text = StringFillUp(CStr(lMax), "0", wLen)
                            End If
                        End If
                    Else
                        .Text = StringFillUp(CStr(lMax), "0", wLen)
                    End If
                    System.Windows.Forms.Application.DoEvents()
                    System.Windows.Forms.SendKeys.Send("{END}")
                    .SelectionStart = 0
                    .SelectionLength = wLen
                ' Escape discards the edit and restores the text saved by the box's Enter handler.
                Case System.Windows.Forms.Keys.Escape
                    System.Windows.Forms.Application.DoEvents()
                    oTextBox.Text = strLastValue
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                ' Return moves focus like Tab, and Shift+Return like Shift+Tab, so the Leave check
                ' of this box runs.
                Case System.Windows.Forms.Keys.Return
                    If e.Shift Then
                        System.Windows.Forms.SendKeys.Send("+{TAB}")
                    Else
                        System.Windows.Forms.SendKeys.Send("{TAB}")
                    End If
                    System.Windows.Forms.Application.DoEvents()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Steps a single character with the arrow keys, using only the first character of the text.
    ''' Down moves forward within 0–9, A–Z and a–z, and any character at the end of its range, or
    ''' outside all three, becomes "0". Up moves backward, and the first character of each range or
    ''' an unlisted character becomes "z". For example, Down on "9" gives "0" and Up on "0" gives
    ''' "z".
    ''' </summary>
    Private Sub AsciiKeyHandler(ByRef oControl As System.Windows.Forms.TextBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim bAscii As Byte
        With oControl
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Down
                    If .Text <> "" Then
                        bAscii = Asc(.Text)
                        If bAscii < 57 And bAscii >= 48 Then
                            .Text = Chr(bAscii + 1)
                        ElseIf bAscii < &H5A And bAscii >= &H41 Then
                            .Text = Chr(bAscii + 1)
                        ElseIf bAscii < &H7A And bAscii >= &H61 Then
                            .Text = Chr(bAscii + 1)
                        Else
                            .Text = "0"
                        End If
                    Else
                        .Text = "0"
                    End If
                    .SelectionStart = 0
                    .SelectionLength = 1
                Case System.Windows.Forms.Keys.Up
                    If .Text <> "" Then
                        bAscii = Asc(.Text)
                        If bAscii <= 57 And bAscii > 48 Then
                            .Text = Chr(bAscii - 1)
                        ElseIf bAscii <= &H5A And bAscii > &H41 Then
                            .Text = Chr(bAscii - 1)
                        ElseIf bAscii <= &H7A And bAscii > &H61 Then
                            .Text = Chr(bAscii - 1)
                        Else
                            .Text = "z"
                        End If
                    Else
                        .Text = "z"
                    End If
                    .SelectionStart = 0
                    .SelectionLength = 1
                Case System.Windows.Forms.Keys.Escape
                    oControl.Text = strLastValue
                    .SelectionStart = 0
                    .SelectionLength = 1
                    System.Windows.Forms.Application.DoEvents()
                Case System.Windows.Forms.Keys.Return
                    If e.Shift Then
                        System.Windows.Forms.SendKeys.Send("+{TAB}")
                    Else
                        System.Windows.Forms.SendKeys.Send("{TAB}")
                    End If
                    System.Windows.Forms.Application.DoEvents()
                ' Backspace and Delete clear the whole box, because the field holds one character.
                Case System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.Delete
                    oControl.Text = ""
                Case Else
                    System.Windows.Forms.Application.DoEvents()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Checks that the text is an integer within lMin..lMax and returns True or False, boxed as
    ''' Object. On failure the text is selected and the box takes focus so the user can correct it.
    ''' On success the text goes through StringFillUp to the digit count of lMax; for example, with
    ''' lMax 12, "3" is widened to two places.
    ''' </summary>
    Private Function CheckValue(ByRef oControl As System.Windows.Forms.TextBox, ByVal lMin As Integer, ByVal lMax As Integer) As Object
        On Error Resume Next
        CheckValue = False
        With oControl
            Dim lContent As Integer
            If Not IsNumeric(.Text) Then
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
            Else
                lContent = CInt(.Text)
                If lContent < lMin Or lContent > lMax Then
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                    .Focus()
                Else
                    CheckValue = True
                    .Text = StringFillUp(.Text, "0", CShort(Len(CStr(lMax))))
                End If
            End If
        End With
    End Function

    ' Description : Announces an error message message box with a 
    ' corresponding text if an communication related error occures
    ' ----------------------------------------------------------------------------------------------------

    Private Sub CommRCMessage(ByRef rc As Integer)
        Dim sText As String = ""
        Select Case rc
            ' A return code of 0 and a return code of 1 each get their own text. Any other code is
            ' shown with " RC=" and its number; Str puts a leading space before positive numbers.
            Case 0
                sText = sLanguage(56)
            Case 1
                sText = sLanguage(463)
            Case Else
                sText = sLanguage(95) + " RC=" + Str(rc)
        End Select
        Call NORROLIXMsgBox(sText, 48, sLanguage(460), -1)
    End Sub

    ' Description : Closes the dialog without doing something
    ' ----------------------------------------------------------------------------------------------------

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Without full access no correction can have been changed, so the form closes without
        ' writing anything.
        If Not bFullAccess Then
            Me.Close()
            Exit Sub
        End If
        ' Writes the values kept at Load back to the same parameter numbers that GetCorrParam
        ' picks for this hardware type. If you change the numbers in one of the two places, change
        ' them in the other.
        If sVersion.lHardwareTyp = 400 Then
            Call SetValue(1950, fMessValue, Me.Handle.ToInt32)
            Call SetValue(1955, fRefValue, Me.Handle.ToInt32)
        Else
            Call SetValue(1961, fMessValue, Me.Handle.ToInt32)
            Call SetValue(1962, fRefValue, Me.Handle.ToInt32)
        End If
        Me.Close()
    End Sub

    ' Description : Send the new serial number and date (only EMR plus)
    ' Send the new hardware version numer (EMR/EMRplus) if the plausibility check is ok
    ' ----------------------------------------------------------------------------------------------------

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim rc As Integer
        Dim lSub As Integer

        ' On hardware types 400 and 402 the PPS, board and SAE fields are not checked or sent.
        ' Type 402 only writes the serial date and number as parameters, and both types then call
        ' InitEEPROM.
        If sVersion.lHardwareTyp = 400 Or sVersion.lHardwareTyp = 402 Then
            If sVersion.lHardwareTyp = 402 Then
                ' The year and month are packed as year*100+month; year 23 and month 7 give 2307,
                ' which Load splits again with \ 100 and Mod 100.
                sHWIdent.lSerialDateYearMonth = CInt(txtSerialDate(0).Text) * 100 + CInt(txtSerialDate(1).Text)
                sHWIdent.lSerialNumber = CInt(txtSerialNumber.Text)

                Call SetValue(1844, sHWIdent.lSerialDateYearMonth, Me.Handle.ToInt32)
                Call SetValue(1845, sHWIdent.lSerialNumber, Me.Handle.ToInt32)
            End If
            Call InitEEPROM()
        Else
            ' Plausibility check of all entries
            With sHWIdent
                 ' Each check returns from the handler at the first invalid field and leaves the
                 ' form open, with CheckValue having already focused the failing box.
                 If Not CheckValue(txtSerialDate(0), 0, 99) Then Exit Sub
                 If Not CheckValue(txtSerialDate(1), 1, 12) Then Exit Sub
                .lSerialDateYearMonth = CInt(txtSerialDate(0).Text) * 100 + CInt(txtSerialDate(1).Text)
                If Not CheckValue(txtSerialNumber, 0, 65535) Then Exit Sub
                .lSerialNumber = CInt(txtSerialNumber.Text)
                If Not CheckValue(txtPPS(0), 0, 999) Then Exit Sub
                If Not CheckValue(txtPPS(1), 0, 99) Then Exit Sub
                If Not CheckValue(txtPPS(2), 0, 999) Then Exit Sub
                ' The allowed range of PPS part 3 depends on the text length and on the stored
                ' part 0, not on the part 0 text as typed. Short entries are limited to 0–99. When
                ' the stored part 0 lies in 300–399 and the box allows more than two characters, a
                ' short entry only gets checked and selected, and the handler then returns without
                ' sending.
                If Len(txtPPS(3).Text) < 3 Then
                    If .lSerialPart(0) >= 300 And sHWIdent.lSerialPart(0) <= 399 Then
                        If txtPPS(3).MaxLength = 2 Then
                            If Not CheckValue(txtPPS(3), 0, 99) Then Exit Sub
                        Else
                            Call CheckValue(txtPPS(3), 0, 9999)
                            Exit Sub
                        End If
                    Else
                        If Not CheckValue(txtPPS(3), 0, 99) Then Exit Sub
                    End If
                Else
                    If Not CheckValue(txtPPS(3), 0, 9999) Then Exit Sub
                End If
                ' PPS part 4 must not be empty and must be a digit or a letter, with case ignored
                ' by the letter test; otherwise focus goes back to it.
                If txtPPS(4).Text = "" Then
                    txtPPS(4).Focus()
                    Exit Sub
                End If
                If ((txtPPS(4).Text < "0") Or (txtPPS(4).Text > "9")) And ((UCase(txtPPS(4).Text) < "A") Or (UCase(txtPPS(4).Text) > "Z")) Then
                    txtPPS(4).Focus()
                    Exit Sub
                End If

                For lSub = 0 To 3
                    .lSerialPart(lSub) = CInt(txtPPS(lSub).Text)
                Next
                ' A two-character part 3 is stored with 10000 added to keep its two-digit form.
                ' For example, "05" becomes 10005, and Load shows 10005 Mod 10000 = 5.
                If Len(txtPPS(3).Text) = 2 Then
                    .lSerialPart(3) = .lSerialPart(3) + 10000
                End If
                ' Part 4 is stored as the character code of its first character; Load turns it
                ' back with Chr.
                .lSerialPart(4) = Asc(txtPPS(4).Text)

                If Not CheckValue(txtBoard(0), 0, 99) Then Exit Sub
                If Not CheckValue(txtBoard(1), 0, 53) Then Exit Sub
                If Not CheckValue(txtBoard(2), 0, 524287) Then Exit Sub
                .lBoardDateYear = CInt(txtBoard(0).Text)
                .lBoardDateWeek = CInt(txtBoard(1).Text)
                .lBoardNumber = CInt(txtBoard(2).Text)

                ' When the SAE option is present, slot 0 of the configuration list carries the
                ' check box state and slots 1 to 7 are sent as zeros.
                If sGovernor.bSAECommOnBoard Then
                    If chkSAE.CheckState Then
                        .sHWConfigResList.lValueList(0) = 1
                    Else
                        .sHWConfigResList.lValueList(0) = 0
                    End If
                    For lSub = 1 To 7
                        .sHWConfigResList.lValueList(lSub) = 0
                    Next
                End If

                ' Each send runs only while every earlier call has returned 0, so the first
                ' failure skips the rest, including the final CommSaveECUPage. CommRCMessage
                ' reports the final code in every case, and the form then closes whether or not
                ' the sends succeeded.
                rc = CommInitializeEEPROM()
                If rc = 0 Then
                    rc = CommSendNORROLIXSerialNoDate(.lSerialNumber, .lSerialDateYearMonth)
                    If rc = 0 Then rc = CommSendHZMPPSNo(.lSerialPart)
                    If rc = 0 Then rc = CommSendCircuitBoardNo(.lBoardDateYear, .lBoardDateWeek, .lBoardNumber)
                    If rc = 0 And sGovernor.bSAECommOnBoard Then rc = CommSendHardwareConfig(.sHWConfigResList)
                    If rc = 0 Then rc = CommSaveECUPage()
                End If
                Call CommRCMessage(rc)
            End With
        End If
        Me.Close()
    End Sub
	
	
	
	Private Sub frmInitEMR_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub
	

    ''' <summary>
    ''' Called from outside the form when the link or the access rights change. Only the online case
    ''' builds the coil set; the offline case and closing the form clear it.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Select Case eStatus
            Case eCommStatus.eChangeToOffline
                tmrCoils.Enabled = False
                cmdOK.Enabled = False
                ' The form closes when the link goes offline, so nothing further is read from the
                ' set.
                Call ClearSet(wCoilsSetNumber, True)
                Call Me.Close()
            Case eCommStatus.eChangeToOnline
                ' The set is cleared first and then rebuilt with both coil readings, so a repeated
                ' online change doesn't register them twice.
                Call ClearSet(wCoilsSetNumber, False)
                Call AddToSet(3950, wCoilsSetNumber)
                Call AddToSet(3955, wCoilsSetNumber)
                Call MakeSet(wCoilsSetNumber)
                ' The timer and OK become active only with full access; without it the form shows
                ' the stored values and cannot send.
                If bFullAccess Then
                    tmrCoils.Enabled = True
                    cmdOK.Enabled = True
                End If
            Case eCommStatus.eParamAccessChange
                ' Losing access disables OK, but regaining it enables only the serial area and the
                ' measuring box. OK is switched back on by the online case.
                If Not bFullAccess Then
                    ssSerie.Enabled = False
                    txtMessWert.Enabled = False
                    cmdOK.Enabled = False
                Else
                    ssSerie.Enabled = True
                    txtMessWert.Enabled = True
                End If
        End Select
    End Sub

    Public Sub SetLanguageText()
        SetFormFont(Me, "")
        Me.Text = sLanguage(453)
        ' The With blocks only group the assignments; every caption is set by name.
        With ssCoils
            ' Description : Text for the coils
            .Text = sLanguage(454)
            fraKorrektur.Text = sLanguage(455)
            fraSollwert.Text = sLanguage(456)
            fraMesswerte.Text = sLanguage(457)
            lblRefSpule.Text = sLanguage(458)
            lblMessSpule.Text = sLanguage(459)
        End With
        With ssSerie
            ' Description : Text for the hardware identification
            lblSerialNumber.Text = sLanguage(685)
            lblSerialDate.Text = sLanguage(684)
            lblPPSNumber.Text = sLanguage(686)
            lblBoardNumber.Text = sLanguage(687)
            ' The SAE check box is shown only when sGovernor.bSAECommOnBoard is set, which is the
            ' same condition under which cmdOk_Click sends the configuration list.
            If sGovernor.bSAECommOnBoard Then
                lblSAEComm.Text = sLanguage(706)
                chkSAE.Visible = True
            Else
                lblSAEComm.Text = ""
                chkSAE.Visible = False
            End If
        End With
        ' set language to the buttons
        cmdOK.Text = sLanguage(51)
        cmdCancel.Text = sLanguage(53)
    End Sub

    ' Description : Disables the coil timer, if the dialog is closed.
    ' ----------------------------------------------------------------------------------------------------

    Private Sub frmInitEMR_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Stops polling and clears the coil set on every close, whether the user closed the form
        ' or the offline case did.
        tmrCoils.Enabled = False
        Call ClearSet(wCoilsSetNumber, True)
    End Sub
	
    Private Sub txtBoard_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBoard.Enter
        ' The index is fixed here, so the deferred lambda still selects text in the box that
        ' raised the event.
        Dim Index As Short = txtBoard.GetIndex(eventSender)
        ' Saved before any edit, so Escape or a failed Leave check can restore it.
        strLastValue = txtBoard(Index).Text
        ' generate an asynchronous call in order to avoid cross-thread calls in .NET
        BeginInvoke(CType(Sub() SelectAllText(txtBoard(Index)), Action))
    End Sub
	
    Private Sub txtBoard_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtBoard.KeyDown
        Dim Index As Short = txtBoard.GetIndex(eventSender)
        Select Case Index
            Case 0 'Board Year
                ' The ranges here must match txtBoard_Leave; width 6 covers the six digits of
                ' 524287.
                NumericKeyHandler(txtBoard(Index), eventArgs, 0, 99, 2)
            Case 1 'Board Week
                NumericKeyHandler(txtBoard(Index), eventArgs, 1, 53, 2)
            Case 2 'Board Number
                NumericKeyHandler(txtBoard(Index), eventArgs, 0, 524287, 6)
        End Select
    End Sub

    Private Sub txtBoard_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBoard.Leave
        Dim Index As Short = txtBoard.GetIndex(eventSender)

        Select Case Index
            Case 0 'Board Year
                ' An invalid value is replaced by the text from Enter, so the box never keeps an
                ' out-of-range entry.
                If Not CheckValue(txtBoard(Index), 0, 99) Then txtBoard(Index).Text = strLastValue
            Case 1 'Board Week
                If Not CheckValue(txtBoard(Index), 1, 53) Then txtBoard(Index).Text = strLastValue
            Case 2 'Board Number
                If Not CheckValue(txtBoard(Index), 0, 524287) Then txtBoard(Index).Text = strLastValue
        End Select
    End Sub


    Private Sub txtMessWert_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMessWert.Enter
        ' generate an asynchronous call in order to avoid cross-thread calls in .NET
        BeginInvoke(CType(Sub() SelectAllText(txtMessWert), Action))
    End Sub

    Private Sub txtMessWert_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtMessWert.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub txtMessWert_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtMessWert.KeyUp
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub txtMessWert_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMessWert.Leave
        ' Leaving the box acts like pressing Enter, so the value is committed even when the user
        ' tabs or clicks away.
        txtMessWert_KeyPress(Me.txtMessWert, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
    End Sub

    Private Sub txtPPS_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPPS.Enter
        Dim Index As Short = txtPPS.GetIndex(eventSender)
        strLastValue = txtPPS(Index).Text

        ' generate an asynchronous call in order to avoid cross-thread calls in .NET
        BeginInvoke(CType(Sub() SelectAllText(txtPPS(Index)), Action))
    End Sub

    Private Sub txtPPS_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPPS.KeyDown
        Dim Index As Short = txtPPS.GetIndex(eventSender)
        Select Case Index
            Case 0 'PPS2
                NumericKeyHandler(txtPPS(Index), eventArgs, 0, 999, 3)
            Case 1 'PPS3
                NumericKeyHandler(txtPPS(Index), eventArgs, 0, 99, 2)
            Case 2 'PPS4
                NumericKeyHandler(txtPPS(Index), eventArgs, 0, 999, 3)
            Case 3 'PPS5
                ' Val gives 0 for text that is not numeric, so only a part 0 typed as 300–399 can
                ' select the two-digit range, and only when the box allows fewer than 3
                ' characters.
                Select Case (Val(txtPPS(0).Text))
                    Case 300 To 399
                        If txtPPS(Index).MaxLength < 3 Then
                            NumericKeyHandler(txtPPS(Index), eventArgs, 0, 99, 2)
                        Else
                            NumericKeyHandler(txtPPS(Index), eventArgs, 0, 9999, 4)
                        End If
                    Case Else
                        NumericKeyHandler(txtPPS(Index), eventArgs, 0, 9999, 4)
                End Select
            Case 4 'PPS6
                ' Part 4 is a single character stepped by AsciiKeyHandler, not a number.
                AsciiKeyHandler(txtPPS(Index), eventArgs)
        End Select
    End Sub


    Private Sub txtPPS_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPPS.Leave
        Dim Index As Short = txtPPS.GetIndex(eventSender)
        Dim strContent As String = ""
        Select Case Index
            Case 0 'PPS2
                If Not CheckValue(txtPPS(Index), 0, 999) Then txtPPS(Index).Text = strLastValue
            Case 1 'PPS3
                If Not CheckValue(txtPPS(Index), 0, 99) Then txtPPS(Index).Text = strLastValue
            Case 2 'PPS4
                If Not CheckValue(txtPPS(Index), 0, 999) Then txtPPS(Index).Text = strLastValue
            Case 3 'PPS5
                ' The range follows the current length: fewer than 3 characters are checked as
                ' 0–99, longer text as 0–9999. CheckValue then widens the text to the digit count
                ' of the limit, so "5" becomes two places and "123" becomes four.
                If Len(txtPPS(Index).Text) < 3 Then
                    If Not CheckValue(txtPPS(Index), 0, 99) Then txtPPS(Index).Text = strLastValue
                Else
                    If Not CheckValue(txtPPS(Index), 0, 9999) Then txtPPS(Index).Text = strLastValue
                End If
            Case 4 'PPS6
                ' An empty part 4 takes back its earlier text. If there was none, focus returns to
                ' the box, because OK refuses an empty part 4.
                If txtPPS(Index).Text = "" Then
                    If strLastValue <> "" Then
                        txtPPS(Index).Text = strLastValue
                    Else
                        txtPPS(Index).Focus()
                    End If
                ElseIf ((txtPPS(Index).Text < "0") Or (txtPPS(Index).Text > "9")) And ((UCase(txtPPS(Index).Text) < "A") Or (UCase(txtPPS(Index).Text) > "Z")) Then
                    txtPPS(Index).Text = strLastValue
                End If
        End Select
    End Sub
	
	
    Private Sub txtRefWert_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefWert.Enter
        ' generate an asynchronous call in order to avoid cross-thread calls in .NET
        BeginInvoke(CType(Sub() SelectAllText(txtRefWert), Action))
    End Sub

    Private Sub txtRefWert_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRefWert.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub txtRefWert_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtRefWert.KeyUp
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub txtRefWert_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefWert.Leave
        ' Leaving the box commits the reference correction the same way Enter does.
        txtRefWert_KeyPress(Me.txtRefWert, New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
    End Sub
	
    Private Sub txtSerialDate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialDate.Enter
        Dim Index As Short = txtSerialDate.GetIndex(eventSender)
        strLastValue = txtSerialDate(Index).Text

        ' generate an asynchronous call in order to avoid cross-thread calls in .NET
        BeginInvoke(CType(Sub() SelectAllText(txtSerialDate(Index)), Action))
    End Sub

    Private Sub txtSerialDate_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSerialDate.KeyDown
        Dim Index As Short = txtSerialDate.GetIndex(eventSender)
        Select Case Index
            Case 0
                ' Index 0 is the two-digit year and index 1 the month; the same ranges apply in
                ' the Leave handler and in cmdOk_Click.
                NumericKeyHandler(txtSerialDate(Index), eventArgs, 0, 99, 2)
            Case 1
                NumericKeyHandler(txtSerialDate(Index), eventArgs, 1, 12, 2)
        End Select
    End Sub
	
    Private Sub txtSerialDate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialDate.Leave
        Dim Index As Short = txtSerialDate.GetIndex(eventSender)
        Select Case Index
            Case 0
                If Not CheckValue(txtSerialDate(Index), 0, 99) Then txtSerialDate(Index).Text = strLastValue
            Case 1
                If Not CheckValue(txtSerialDate(Index), 1, 12) Then txtSerialDate(Index).Text = strLastValue
        End Select
    End Sub


    Private Sub txtSerialNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialNumber.Enter
        strLastValue = txtSerialNumber.Text
        ' generate an asynchronous call in order to avoid cross-thread calls in .NET
        BeginInvoke(CType(Sub() SelectAllText(txtSerialNumber), Action))
    End Sub

    Private Sub txtSerialNumber_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSerialNumber.KeyDown
        ' Width 5 matches the five digits of 65535, the upper limit that is checked again on Leave
        ' and OK.
        NumericKeyHandler(txtSerialNumber, eventArgs, 0, 65535, 5)
    End Sub
	
    Private Sub txtSerialNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialNumber.Leave
        If Not CheckValue(txtSerialNumber, 0, 65535) Then txtSerialNumber.Text = strLastValue
    End Sub

#Region "Load, coil values and correction entry"
    ''' <summary>
    ''' Numbers of the coil correction parameters: 1950/1955 on hardware type 400, else 1961/1962
    ''' (as cmdCancel_Click writes them back).
    ''' </summary>
    Private Function GetCorrParam(ByVal bRef As Boolean) As Integer
        If sVersion.lHardwareTyp = 400 Then Return If(bRef, 1955, 1950)
        Return If(bRef, 1962, 1961)
    End Function

    ''' <summary>
    ''' Joins the control arrays, keeps the coil corrections for Cancel, shows them and the stored
    ''' hardware identification, and starts the coil readings when online.
    ''' </summary>
    Private Sub frmInitEMR_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim oControl As Control
        ' Looks up the designer controls named with an index suffix and registers them in the
        ' control arrays; an index with no matching control is skipped.
        For i As Integer = 0 To 9
            oControl = ReflectionInfo.GetControlByName("_txtBoard_" & i, Me)
            If oControl IsNot Nothing Then txtBoard.SetIndex(CType(oControl, TextBox), i)
            oControl = ReflectionInfo.GetControlByName("_txtPPS_" & i, Me)
            If oControl IsNot Nothing Then txtPPS.SetIndex(CType(oControl, TextBox), i)
            oControl = ReflectionInfo.GetControlByName("_txtSerialDate_" & i, Me)
            If oControl IsNot Nothing Then txtSerialDate.SetIndex(CType(oControl, TextBox), i)
            oControl = ReflectionInfo.GetControlByName("_lblMinus_" & i, Me)
            If oControl IsNot Nothing Then lblMinus.SetIndex(CType(oControl, Label), i)
        Next

        SetWinStartPos(Me)
        ' The set number must exist before ConnectionStatusChange builds the coil set at the end
        ' of Load.
        wCoilsSetNumber = Kommunikation.GetNewSetNumber()

        Dim lIndex As Integer = GetParamIndexByNumber(GetCorrParam(False))
        ' If a correction parameter is not found, its field keeps 0, and that is the value Cancel
        ' will write back.
        If lIndex >= 0 Then fMessValue = sParams(lIndex).fValue
        lIndex = GetParamIndexByNumber(GetCorrParam(True))
        If lIndex >= 0 Then fRefValue = sParams(lIndex).fValue
        txtMessWert.Text = CStr(fMessValue)
        txtRefWert.Text = CStr(fRefValue)

        With sHWIdent
            txtSerialNumber.Text = CStr(.lSerialNumber)
            ' The packed year-month is split back into two zero-padded fields; 2307 gives "23" and
            ' "07".
            txtSerialDate(0).Text = Format(.lSerialDateYearMonth \ 100, "00")
            txtSerialDate(1).Text = Format(.lSerialDateYearMonth Mod 100, "00")
            ' The PPS fields are filled only when the array has at least five elements. Part 4 is
            ' shown only when its code is above 0, so an empty value leaves the box blank.
            If .lSerialPart IsNot Nothing AndAlso UBound(.lSerialPart) >= 4 Then
                For i As Integer = 0 To 3
                    txtPPS(i).Text = CStr(.lSerialPart(i) Mod 10000)
                Next
                If .lSerialPart(4) > 0 Then txtPPS(4).Text = Chr(.lSerialPart(4))
            End If
            txtBoard(0).Text = CStr(.lBoardDateYear)
            txtBoard(1).Text = CStr(.lBoardDateWeek)
            txtBoard(2).Text = CStr(.lBoardNumber)
        End With

        ' Captions come first. The access change then sets which controls are enabled, and the
        ' online case runs only when a link already exists.
        SetLanguageText()
        ConnectionStatusChange(eCommStatus.eParamAccessChange)
        If bOnline Then ConnectionStatusChange(eCommStatus.eChangeToOnline)
    End Sub

    ''' <summary>
    ''' Shows the measured coil values (parameters 3950 and 3955 of the coil set).
    ''' </summary>
    Private Sub tmrCoils_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Offline ticks do nothing. When ReadSet fails, the labels keep their last values.
        If Not bOnline Then Exit Sub
        StartSet(wCoilsSetNumber)
        If ReadSet(wCoilsSetNumber) Then
            Dim lIndex As Integer = GetParamIndexByNumber(3950)
            If lIndex >= 0 Then lblMessWert.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
            lIndex = GetParamIndexByNumber(3955)
            If lIndex >= 0 Then lblRefWert.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
        End If
    End Sub

    ''' <summary>
    ''' Enter writes the measuring-coil correction at once (Cancel restores the value held at
    ''' opening).
    ''' </summary>
    Private Sub txtMessWert_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        ' The parameter number follows the hardware type through GetCorrParam, the same number
        ' Cancel writes back.
        ParamBoxKeyPress(txtMessWert, eventArgs, Me.Handle.ToInt32, GetCorrParam(False))
    End Sub

    Private Sub txtRefWert_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        ' Same as the measuring box, but for the reference correction number.
        ParamBoxKeyPress(txtRefWert, eventArgs, Me.Handle.ToInt32, GetCorrParam(True))
    End Sub
#End Region

End Class
