''' <summary>
''' Dialog that lets the user pick a parameter by number and edit its lower and upper limit. Load
''' copies the caller's hand-over globals into the private fields, ShowValues mirrors those fields
''' into the text boxes, and PressKeyReturn writes edits from the boxes back into the fields. OK
''' returns the fields through the same globals, while Cancel returns -1 as the number.
''' bOvChangeIndicationActive is true from load until the form closes.
''' </summary>
Friend Class frmOvChangeIndication
    Inherits System.Windows.Forms.Form
    Dim bFormIsLoaded As Boolean = False
    ''' <summary>
    ''' Held parameter number and range; after load only PressKeyReturn changes them, and the text
    ''' boxes are only a display of them.
    ''' </summary>
    Dim lNumber As Integer
    Dim fMin As Double
    Dim fMax As Double
    Dim bInstrument As Boolean

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Reassigned on every show, so the help file currently configured is used.
            HelpProvider1.HelpNamespace = Definitionen.sHelpFile
        End If
    End Sub

    '*******************************************************************************
    '*      PROCEDURE cmdCancel_Click
    '*      IN: -
    '*      OUT: -
    '*      RETURN: -
    '*      Description:
    '*      Bricht ein Eingabedialog ohne Uebernahme der Eingaben ab.
    '*****************************************************************************
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' -1 marks "nothing accepted"; the range globals keep whatever they held before.
        Definitionen.lGlobalHandOver = -1
        Me.Close()
    End Sub

    '*******************************************************************************
    '*      PROCEDURE cmdOk_Click
    '*      IN: -
    '*      OUT: -
    '*      RETURN: -
    '*      Description:
    '*      Uebergibt die Parameterwerte an das aufrufende Programm und schliesst
    '*      das Dialogfeld.
    '*****************************************************************************
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' Hands back the held fields, not the box text, so an edit counts only once PressKeyReturn
        ' has taken it.
        Definitionen.lGlobalHandOver = lNumber
        Definitionen.fGlobalHandOver1 = fMin
        Definitionen.fGlobalHandOver2 = fMax
        Me.Close()
    End Sub

    Private Sub frmOvChangeIndication_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    Public Sub SetLanguageText()

        SetFormFont(Me, "")
        ' Fixed language-table entries; the font is applied first so the new captions use it.
        Me.Text = Definitionen.sLanguage(281)
        lblParam.Text = Definitionen.sLanguage(282)
        lblMin.Text = Definitionen.sLanguage(283)
        lblMax.Text = Definitionen.sLanguage(284)
        cmdOk.Text = Definitionen.sLanguage(51)
        cmdCancel.Text = Definitionen.sLanguage(53)

    End Sub

    Private Sub frmOvChangeIndication_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs for OK, Cancel and any other close, so the active flag set in Load is always
        ' cleared.
        Definitionen.bOvChangeIndicationActive = False
    End Sub

    Private Sub txtMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMin.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Enter in a limit field acts only once a parameter is chosen (lNumber not 0); otherwise
        ' the key passes through unchanged.
        If KeyAscii = 13 And lNumber <> 0 Then
            KeyAscii = 0
            If txtMin.Text <> "" Then
                ' Enter on fully selected text confirms the dialog; otherwise it only commits this
                ' field.
                If txtMin.SelectionLength = Len(txtMin.Text) Then
                    cmdOk_Click(cmdOk, New System.EventArgs())
                    GoTo EventExitSub
                End If
            End If
            PressKeyReturn(1)
        End If
EventExitSub:
        ' A zeroed key is marked handled so the text box never receives the Enter.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParam.Enter, txtMin.Enter, txtMax.Enter
        Dim txt As TextBox = CType(sender, TextBox)
        ' Deferred with BeginInvoke so the select-all runs after the focus change has finished and
        ' is not undone by it.
        Me.BeginInvoke(New Action(Sub() SelectAllText(txt)))
    End Sub

    Private Sub txtMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMax.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = 13 And lNumber <> 0 Then
            KeyAscii = 0
            If txtMax.Text <> "" Then
                If txtMax.SelectionLength = Len(txtMax.Text) Then
                    cmdOk_Click(cmdOk, New System.EventArgs())
                    GoTo EventExitSub
                End If
            End If
            PressKeyReturn(2)
        End If
EventExitSub:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtParam_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtParam.KeyDown
        Select Case eventArgs.KeyCode
            Case System.Windows.Forms.Keys.Up
                ' Up steps to the next number from the held lNumber and Down to the previous one.
                ' The result is then committed as field 0, so the range follows the new parameter.
                txtParam.Text = Trim(SearchNextNumber(lNumber, True, True, 1))
                PressKeyReturn(0)
                eventArgs.Handled = True

            Case System.Windows.Forms.Keys.Down
                txtParam.Text = Trim(SearchNextNumber(lNumber, False, True, 1))
                PressKeyReturn(0)
                eventArgs.Handled = True

        End Select

    End Sub

    Private Sub txtParam_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtParam.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        ' Unlike the limit fields, Enter here works even while no parameter is chosen.
        If KeyAscii = 13 Then
            KeyAscii = 0
            If txtParam.Text <> "" Then
                If txtParam.SelectionLength = Len(txtParam.Text) Then
                    cmdOk_Click(cmdOk, New System.EventArgs())
                    GoTo EventExitSub
                End If
            End If
            PressKeyReturn(0)
        End If
EventExitSub:
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtParam.Leave, txtMin.Leave, txtMax.Leave
        Dim txt As TextBox = CType(eventSender, TextBox)
        If Not txt Is Nothing Then
            With txt
                ' Maps the box to its field by control name, so renaming a box silently stops its
                ' commit on leave.
                Select Case Trim(.Name)
                    Case "txtParam"
                        PressKeyReturn(0)
                    Case "txtMin"
                        PressKeyReturn(1)
                    Case "txtMax"
                        PressKeyReturn(2)
                End Select
            End With
        End If
    End Sub

    ''' <summary>
    ''' Takes the parameter number and range the caller handed over (lGlobalHandOver,
    ''' fGlobalHandOver1/2; wGlobalReturnValue 1 for an instrument) and shows them.
    ''' </summary>
    Private Sub frmOvChangeIndication_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        lNumber = Definitionen.lGlobalHandOver
        fMin = Definitionen.fGlobalHandOver1
        fMax = Definitionen.fGlobalHandOver2
        ' A hand-over value of 1 means an instrument.
        bInstrument = (Definitionen.wGlobalReturnValue = 1)
        SetLanguageText()
        SetWinStartPos(Me)
        ' Fields must be filled before ShowValues, which renders only them.
        ShowValues()
        Definitionen.bOvChangeIndicationActive = True
        bFormIsLoaded = True
    End Sub

    Private Sub ShowValues()
        ' A negative index means the number is not in sParams; name and units are then blanked.
        Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
        ' A number of 0 or below shows an empty box rather than "0".
        txtParam.Text = If(lNumber > 0, CStr(lNumber), "")
        txtMin.Text = CStr(fMin)
        txtMax.Text = CStr(fMax)
        lblParamName.Text = If(lIndex >= 0, sParams(lIndex).sName, "")
        lblUnitMin.Text = If(lIndex >= 0, sParams(lIndex).sUnit, "")
        lblUnitMax.Text = lblUnitMin.Text
    End Sub

    ''' <summary>
    ''' Commits field wField (0 parameter number, 1 lower, 2 upper limit): a number of the loaded
    ''' definition becomes the shown parameter, taking its limits as the range when it changed; a
    ''' limit is taken when it stays on its side of the other. Invalid input shows the held values
    ''' again.
    ''' </summary>
    Private Sub PressKeyReturn(ByVal wField As Integer)
        Select Case wField
            Case 0
                If IsNumeric(txtParam.Text) Then
                    Dim lIndex As Integer = GetParamIndexByNumber(CInt(Val(txtParam.Text)))
                    ' Re-entering the current number keeps the edited limits. For example, with 12
                    ' held and fMin edited to 3, typing 12 keeps 3, while typing a different known
                    ' number loads that parameter's fParMin and fParMax.
                    If lIndex >= 0 AndAlso sParams(lIndex).lNumber <> lNumber Then
                        lNumber = sParams(lIndex).lNumber
                        fMin = sParams(lIndex).fParMin
                        fMax = sParams(lIndex).fParMax
                    End If
                End If
            Case 1
                ' Strictly below the upper limit: with fMax 100, entering 100 is rejected and the
                ' old minimum reappears.
                If IsNumeric(txtMin.Text) AndAlso TextToDouble(txtMin.Text) < fMax Then fMin = TextToDouble(txtMin.Text)
            Case 2
                ' Likewise strictly above fMin, so the range can never collapse to one value.
                If IsNumeric(txtMax.Text) AndAlso TextToDouble(txtMax.Text) > fMin Then fMax = TextToDouble(txtMax.Text)
        End Select
        ' Always redraws, so rejected or non-numeric input is replaced by the held values.
        ShowValues()
    End Sub

End Class
