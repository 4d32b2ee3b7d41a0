' Shows the results of an automatic adjustment for one actuator as up to seven parameter values,
' lets the user edit them and writes them back to the unit. Load binds the numbered labels and
' boxes to their control arrays and picks that actuator's parameter numbers. RefreshResult then
' reads the values into fActAdjustValue and the boxes. txtActuator_KeyPress clamps and stores each
' edit, and cmdOk_Click sends the stored values with SetValue. The two arrays run in step with the
' boxes, so box i edits parameter lActAdjustNumber(i).
Imports PLC

Partial Friend Class frmAutoAdjustResult
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Set to True only as the last step of Load, after the boxes are filled and access is applied.
	''' </summary>
	Private bFormIsLoaded As Boolean = False
	''' <summary>
	''' Parameter number per box index; slots that Load does not fill keep the value 0.
	''' </summary>
	Private lActAdjustNumber(7) As Integer
	''' <summary>
	''' Value per box that OK writes; RefreshResult fills it and each committed edit replaces it.
	''' </summary>
	Private fActAdjustValue(7) As Double
	

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub


	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		' Only access changes are handled. Without full access both value frames and OK are
		' disabled, so nothing can be edited or written.
		Select Case eStatus
			Case eCommStatus.eParamAccessChange
				If Not bFullAccess Then
					fraRefereceValues.Enabled = False
					fraErrorValues.Enabled = False
					cmdOk.Enabled = False
				Else
					fraRefereceValues.Enabled = True
					fraErrorValues.Enabled = True
					cmdOk.Enabled = True
				End If
		End Select
	End Sub
	
	Public Sub SetLanguageText()
		SetFormFont(Me, "")
		Me.Text = sLanguage(285) 'Ergebnis des Autoabgleiches
		' The title gets the actuator number when lAdditional is above 1; otherwise it gets the
		' certified text when fGlobalHandOver1 is 1.
		If sVersion.lAdditional > 1 Then
			Me.Text = Me.Text & " " & sLanguage(247) & " " & CStr(wGlobalHandOver)
		Else
			If fGlobalHandOver1 = 1 Then
				Me.Text = Me.Text & " " & sLanguage(721) 'Zertifiziert
			End If
		End If
		
		cmdOk.Text = sLanguage(51) 'Ok
		cmdRefresh.Text = sLanguage(296)
		
		fraErrorValues.Text = sLanguage(287) 'Fehlergrenzen
		fraRefereceValues.Text = sLanguage(286) 'Referenzwerte
		
		' In the fGlobalHandOver1 mode the first label shows the damping text and the second label
		' is left blank.
		If fGlobalHandOver1 = 0 Then
			lblActuator(0).Text = sLanguage(288) 'untere Referenzfrequenz
			lblActuator(1).Text = sLanguage(289) 'Referenzfrequenz
		Else
			lblActuator(0).Text = sLanguage(720) 'Dämpfung
			lblActuator(1).Text = ""
		End If
		lblActuator(2).Text = sLanguage(290) 'Referenzspulenwert
		lblActuator(3).Text = sLanguage(291) 'unterer Fehlergrenze
		lblActuator(4).Text = sLanguage(292) 'oberer Fehlergrenze
		lblActuator(5).Text = sLanguage(662) 'untere Fehlergrenze Ref.
		lblActuator(6).Text = sLanguage(661) 'obere Fehlergrenze Ref.
		
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		
		' Slots 0, 3 and 4 are always written. Slots 1 and 2 are written only when RefreshResult
		' enabled their box. Box 5 decides for both 5 and 6.
		SetValue(lActAdjustNumber(0), fActAdjustValue(0), Me.Handle.ToInt32)
		Me.Visible = False
		
		If txtActuator(1).Enabled Then SetValue(lActAdjustNumber(1), fActAdjustValue(1), Me.Handle.ToInt32)
		If txtActuator(2).Enabled Then SetValue(lActAdjustNumber(2), fActAdjustValue(2), Me.Handle.ToInt32)
		SetValue(lActAdjustNumber(3), fActAdjustValue(3), Me.Handle.ToInt32)
		SetValue(lActAdjustNumber(4), fActAdjustValue(4), Me.Handle.ToInt32)
		If txtActuator(5).Enabled Then
			SetValue(lActAdjustNumber(5), fActAdjustValue(5), Me.Handle.ToInt32)
			SetValue(lActAdjustNumber(6), fActAdjustValue(6), Me.Handle.ToInt32)
		End If
		
		' Yes saves the parameters with SaveParameter; either answer then closes the form.
		If NORROLIXMsgBox(sLanguage(82), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, sLanguage(80), -1) = MsgBoxResult.Yes Then
			SaveParameter(True)
		End If
		
		Me.Close()
		
	End Sub
	
    Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click
        RefreshResult()
    End Sub


    Private Sub txtActuator_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtActuator.Enter
        Dim Index As Short = txtActuator.GetIndex(eventSender)
        ' The selection is deferred with BeginInvoke so it runs after the focus change has
        ' finished, rather than being undone by it.
        Me.BeginInvoke(New Action(Sub() SelectAllText(txtActuator.Item(Index))))
    End Sub

    Private Sub txtActuator_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtActuator.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Index As Short = txtActuator.GetIndex(eventSender)

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Up
                ' With box 6 hidden, the boxes cycle through 0 to 4 and skip box 2 when it is
                ' hidden. For example, Up from 3 goes to 1, and Up from 0 wraps to 4. With box 6
                ' visible, the boxes cycle through 0 to 6.
                If Not txtActuator(6).Visible Then
                    If Index = 0 Then
                        Index = 4
                    Else
                        If Index = 3 And txtActuator(2).Visible = False Then
                            Index = 1
                        Else
                            Index = Index - 1
                        End If
                    End If
                Else
                    If Index = 0 Then
                        Index = 6
                    Else
                        Index = Index - 1
                    End If
                End If
                txtActuator(Index).Focus()

            Case System.Windows.Forms.Keys.Down
                If Not txtActuator(6).Visible Then
                ' For example, Down from 1 with box 2 hidden goes to 3, and Down from 4 wraps to
                ' 0.
                If Index = 4 Then
                    Index = 0
                Else
                    If Index = 1 And txtActuator(2).Visible = False Then
                        Index = 3
                    Else
                        Index = Index + 1
                    End If
                End If
                Else
                    If Index = 6 Then
                        Index = 0
                    Else
                        Index = Index + 1
                    End If
                End If

                txtActuator(Index).Focus()

        End Select

    End Sub

    Private Sub txtActuator_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtActuator.Leave
        Dim Index As Short = txtActuator.GetIndex(eventSender)
        ' Leaving a box fakes an Enter key press, so the typed text is clamped and stored even if
        ' the user never presses Enter.
        txtActuator_KeyPress(txtActuator(Index), New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
    End Sub

    Private Sub frmAutoAdjustResult_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub


	''' <summary>
	''' Joins the label and box arrays, shows the result and sets the boxes by access.
	''' </summary>
	Private Sub frmAutoAdjustResult_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
		For i As Integer = 0 To 7
			Dim oLabel As Label = CType(ReflectionInfo.GetControlByName("_lblActuator_" & CStr(i), Me), Label)
			Dim oBox As TextBox = CType(ReflectionInfo.GetControlByName("_txtActuator_" & CStr(i), Me), TextBox)
			If oLabel IsNot Nothing Then lblActuator.SetIndex(oLabel, i)
			If oBox IsNot Nothing Then txtActuator.SetIndex(oBox, i)
		Next
		' The result parameters of actuator wGlobalHandOver (1, 2, ...): seven an actuator in [AdjustNumbers].
		If sAdjustNumber.bAdjustInit AndAlso sAdjustNumber.lActAdjustNumber IsNot Nothing Then
			' The bound keeps the copy inside the source array. For example, with wGlobalHandOver
			' 2 and UBound 10, the offset is 7 and i runs 0 to 3, copying entries 7 to 10.
			For i As Integer = 0 To Math.Min(6, UBound(sAdjustNumber.lActAdjustNumber) - (wGlobalHandOver - 1) * 7)
				lActAdjustNumber(i) = sAdjustNumber.lActAdjustNumber((wGlobalHandOver - 1) * 7 + i)
			Next
		End If
		SetWinStartPos(Me)
		SetLanguageText()
		RefreshResult()
		ConnectionStatusChange(eCommStatus.eParamAccessChange)
		bFormIsLoaded = True
	End Sub

	''' <summary>
	''' Reads the result values (parameters lActAdjustNumber) from the unit and shows them; a box
	''' without a parameter stays empty and disabled. The values shown are the ones OK writes.
	''' </summary>
	Private Sub RefreshResult()
		' The loop stops at the smaller of the box count and the eight slots of lActAdjustNumber.
		For i As Integer = 0 To Math.Min(txtActuator.Count, lActAdjustNumber.Length) - 1
			Dim lIndex As Integer = GetParamIndexByNumber(lActAdjustNumber(i))
			' Online, the value shown must first be read with GetValue, and a failed read blanks
			' the box. Offline, the value already held in sParams is shown.
			If lIndex >= 0 AndAlso (Not bOnline OrElse GetValue(lActAdjustNumber(i), False)) Then
				fActAdjustValue(i) = sParams(lIndex).fValue
				txtActuator(i).Text = GetParamFormat(lIndex, fActAdjustValue(i), False)
				txtActuator(i).Enabled = True
			Else
				txtActuator(i).Text = ""
				txtActuator(i).Enabled = False
			End If
		Next
	End Sub

	''' <summary>
	''' A number; Enter (and leaving the box) takes it as the value OK writes, within the
	''' parameter's limits, and selects it.
	''' </summary>
	Private Sub txtActuator_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtActuator.KeyPress
		Dim Index As Short = txtActuator.GetIndex(eventSender)
		If Not NumericKeyPress(txtActuator(Index), eventArgs) Then Exit Sub
		Dim lIndex As Integer = GetParamIndexByNumber(lActAdjustNumber(Index))
		If IsNumeric(txtActuator(Index).Text) Then
			Dim fValue As Double = TextToDouble(txtActuator(Index).Text)
			' The value is clamped to the parameter's limits. For example, with fParMin 0 and
			' fParMax 100, an entry of 150 is stored as 100.
			If lIndex >= 0 Then fValue = Math.Max(sParams(lIndex).fParMin, Math.Min(sParams(lIndex).fParMax, fValue))
			fActAdjustValue(Index) = fValue
		End If
		' Non-numeric text leaves fActAdjustValue unchanged, and the box is rewritten with the
		' last stored value.
		If lIndex >= 0 Then txtActuator(Index).Text = GetParamFormat(lIndex, fActAdjustValue(Index), False)
		txtActuator(Index).SelectAll()
	End Sub

End Class
