' Event handling and layout for a dialog that assigns parameters to digital outputs, in two modes.
' In logical mode the displayed output (wNumberOut) combines several parameter slots with
' operators, inversion, priority and masks. In simple mode each output has one parameter in slot
' 0. Each edit updates the sOut entry in memory and then writes the affected value with SetValue
' to the output's assign number plus the slot index. bFormIsLoaded keeps programmatic filling from
' reaching the handlers, bMaskCheck switches ViewInit to the 16-bit mask editor, and bTestOutput
' locks editing while per-output test boxes are shown.
Imports System.Math
Imports FenneVik.APIdefinitionen

Partial Friend Class frmConfigDigOutputs
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks one of three layouts from the flags and sizes the client area to fit it: the mask
    ''' editor when bMaskCheck is set, otherwise the logical parameter frame or the simple
    ''' per-output list, chosen by bDigIOLogicalMode. It runs again on every entry to and exit from
    ''' the mask editor, so each branch must hide what the other views show.
    ''' </summary>
    Private Sub ViewInit()

        Dim intHeight As Short
		Dim intWidth As Short

		If bMaskCheck Then

            Me.Text = sLanguage(7)
            cmdOk.Text = sLanguage(51)
            intHeight = fraMask.Height + wWndHeadingHeight + cmdOk.Height
            intWidth = fraMask.Width

            fraSimpleAllOutputs.Visible = False
            fraAllOutputs.Visible = False
            fraParameters.Visible = False
            fraMask.Visible = True
            ' Centres OK and Cancel as a pair 2.5 button widths wide with a half-width gap between
            ' them. For a 400-wide mask frame and 80-wide buttons, OK lands at (400 - 200) / 2 - 3
            ' = 97 and Cancel at 97 + 120 = 217.
            cmdOk.Left = (intWidth - (cmdOk.Width * 2.5)) / 2 - 3
            cmdOk.BringToFront()
            cmdCancel.Left = cmdOk.Left + (cmdOk.Width * 1.5)
            cmdCancel.Visible = True
            chkTestActiv.Visible = False
            ' Focus starts on Cancel, the button that leaves the mask editor without writing.
            cmdCancel.Focus()

        Else

            Me.Text = sLanguage(464)
            cmdOk.Text = sLanguage(168)

            fraMask.Visible = False
            chkTestActiv.Visible = True
            cmdCancel.Visible = False

            If bDigIOLogicalMode Then

                fraSimpleAllOutputs.Visible = False
                intHeight = fraParameters.Height + cmdOk.Height + (fraParameters.Top * 3)
                intWidth = fraParameters.Width + fraAllOutputs.Left + fraParameters.Left

                fraAllOutputs.Visible = True
                fraParameters.Visible = True
                cmdOk.Left = (fraParameters.Left + fraParameters.Width) - cmdCancel.Width
                ' The flash/logic choice is offered only when bUseFlash is set.
                fraFlashOrLogic.Visible = bUseFlash

                If wNoOfOutputs <= 15 Then
                    VScrollA.Value = 0
                End If

            Else

                fraAllOutputs.Visible = False
                fraParameters.Visible = False
                intHeight = fraSimpleAllOutputs.Height + cmdOk.Height + (fraSimpleAllOutputs.Top * 3)
                intWidth = (fraSimpleAllOutputs.Left * 2) + fraSimpleAllOutputs.Width
                cmdOk.Left = fraSimpleAllOutputs.Left + fraSimpleAllOutputs.Width - cmdOk.Width
                fraSimpleAllOutputs.Visible = True

            End If

        End If

        cmdOk.BringToFront()
        ' The bottom margin comes from fraSimpleAllOutputs.Top in every view, including the mask
        ' and logical views, so moving that frame also moves the buttons in those views.
        cmdCancel.Top = intHeight - cmdOk.Height - fraSimpleAllOutputs.Top
        cmdOk.Top = cmdCancel.Top
		chkTestActiv.Top = cmdCancel.Top

		' Width and height are Short, so the computed layout must stay below 32768 pixels.
		Me.ClientSize = New System.Drawing.Size(intWidth, intHeight)

    End Sub

    ''' <summary>
    ''' ClearSet runs on every close, and the rest is skipped while bFormInit is set. A close during
    ''' a test clears bTestOutput and calls SetParamNumber, so the test state does not outlive the
    ''' dialog. A close from the mask editor only drops its flag.
    ''' </summary>
    Private Sub frmConfigDigOutputs_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ClearSet(wDigOutSetNumber, True)

        If Not bFormInit Then

            If sInOutChannel.bDigitalOutInit Then

                If bTestOutput Then

                    bTestOutput = False
                    SetParamNumber()

                ElseIf bMaskCheck Then

                    bMaskCheck = False

                End If

            End If

            ' Settings are saved only when the form width is above 5.
            If Me.Width > 5 Then

                SaveIniConfigDigOutputs()

            End If

            bConfigDigOutputsActive = False
            gfrmConfigDigOutputs = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Writes one slot's parameter number to lAssignParamNumber + slot, negated when the slot is
    ''' inverted. For example, parameter 42 inverted in slot 2 writes -42 to lAssignParamNumber + 2.
    ''' An empty slot holds 0, which is written as 0 either way. bSetInit is cleared afterwards.
    ''' </summary>
    Private Sub SetDigitalOutNo(ByVal wIndexOutput As Short, ByVal wIndexParam As Short)

        Dim lValue As Integer

        If sOut(wIndexOutput).bInvers(wIndexParam) Then

            lValue = -sOut(wIndexOutput).lOutputNumber(wIndexParam)

        Else

            lValue = sOut(wIndexOutput).lOutputNumber(wIndexParam)

        End If

        SetValue(sOut(wIndexOutput).lAssignParamNumber + wIndexParam, lValue, Me.Handle.ToInt32)
        bSetInit = False

    End Sub

    ''' <summary>
    ''' Packs the operators of slots 1 to wNoOfParams - 1 into one bit field, with slot n in bit n -
    ''' 1. Slot 0 has no operator because nothing comes before it. With four slots and operators set
    ''' in slots 1 and 3, the value is 1 + 4 = 5. The stored value is rebuilt from zero and then
    ''' written to lAssignOperationNumber.
    ''' </summary>
    Private Sub OperationValue(ByVal wIndexOutput As Short)

        Dim wIndex As Short
        Dim wNoOfParamsMinus1 As Short = wNoOfParams - 1

		sOut(wIndexOutput).lAssignOperationValue = 0

		For wIndex = 1 To wNoOfParamsMinus1

			If sOut(wIndexOutput).bOperand(wIndex) Then

				sOut(wIndexOutput).lAssignOperationValue = sOut(wIndexOutput).lAssignOperationValue + 2 ^ (wIndex - 1)

			End If

		Next

		SetValue(sOut(wIndexOutput).lAssignOperationNumber, sOut(wIndexOutput).lAssignOperationValue, Me.Handle.ToInt32)

    End Sub

    ''' <summary>
    ''' In the mask editor, OK packs the 16 bit boxes into a mask: boxes 0 and 3 checked give 1 + 8
    ''' = 9. The mask is written only with bFullAccess, and either way the dialog returns to the
    ''' normal view. Outside the editor, OK closes the form.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        If bMaskCheck Then

            Dim wIndex As Short
			' The flag is cleared before ViewInit so that the layout switches back to the normal
			' view.
			bMaskCheck = False

			If bFullAccess Then

				If bDigIOLogicalMode Then

					' In logical mode, lNumberPar is a slot of the displayed output, and its mask
					' goes to lAssignMaskNumber + slot.
					sOut(wNumberOut).lMaskValue(lNumberPar) = 0

					For wIndex = 0 To 15

						sOut(wNumberOut).lMaskValue(lNumberPar) = sOut(wNumberOut).lMaskValue(lNumberPar) + (chkErrorBitName(wIndex).CheckState * (2 ^ wIndex))

					Next

					SetValue(sOut(wNumberOut).lAssignMaskNumber + lNumberPar, sOut(wNumberOut).lMaskValue(lNumberPar), Me.Handle.ToInt32)

				Else

					' In simple mode, lNumberPar holds the output index instead, and each output
					' keeps its single mask in slot 0.
					sOut(lNumberPar).lMaskValue(0) = 0

					For wIndex = 0 To 15

						sOut(lNumberPar).lMaskValue(0) = sOut(lNumberPar).lMaskValue(0) + (chkErrorBitName(wIndex).CheckState * (2 ^ wIndex))

					Next

					SetValue(sOut(lNumberPar).lAssignMaskNumber, sOut(lNumberPar).lMaskValue(0), Me.Handle.ToInt32)

				End If

			End If

            ViewInit()

        Else

            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Cancel acts only in the mask editor, leaving it without writing; the button is hidden in the
    ''' other views.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        If bMaskCheck Then

            bMaskCheck = False
            ViewInit()

        End If

    End Sub

    ''' <summary>
    ''' Ignored until the form is loaded. Any non-zero check state, indeterminate included, turns
    ''' the test on before TestActiv applies it.
    ''' </summary>
    Private Sub chkTestActiv_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTestActiv.CheckStateChanged

        If bFormIsLoaded Then

            If chkTestActiv.CheckState Then

				bTestOutput = True

			Else

				bTestOutput = False

			End If

            TestActiv()

        End If

    End Sub

    ''' <summary>
    ''' Applies bTestOutput to the whole form. It shows or hides the per-output test boxes and
    ''' disables every control that changes an assignment while testing, then re-enables those
    ''' controls afterwards by slot-dependent rules. Only outputs flagged in bDigOutAvailable are
    ''' touched.
    ''' </summary>
    Private Sub TestActiv()

        Dim wIndex As Short
		Dim wNoOfOutputsMinus1 As Short = wNoOfOutputs - 1

		' Test der digitalen Ausgänge

		If bDigIOLogicalMode Then

			For wIndex = 0 To wNoOfOutputsMinus1

				If bDigOutAvailable(wIndex) Then

					' A test box can appear only for an output with bCanOutInit set or bCanOutput
					' clear. While the master box is checked, an output whose selection box is
					' checked gets the opposite visibility, so with bTestOutput True its test box
					' stays hidden.
					If sOut(wIndex).bCanOutInit Or Not sOut(wIndex).bCanOutput Then

						chkTest(wIndex).Visible = bTestOutput

						If chkTestSel(wIndex).CheckState = CheckState.Checked Then

							If chkTestActiv.CheckState Then

								chkTest(wIndex).Visible = Not bTestOutput

							End If

						End If

					Else

						chkTest(wIndex).Visible = False

					End If

					chkTestSel(wIndex).Enabled = Not bTestOutput

				End If

			Next

		Else

			For wIndex = 0 To wNoOfOutputsMinus1

				If bDigOutAvailable(wIndex) Then

					If sOut(wIndex).bCanOutInit Or Not sOut(wIndex).bCanOutput Then

						chkTestSimple(wIndex).Visible = bTestOutput

						If chkTestSelSimple(wIndex).CheckState = CheckState.Checked Then

							If chkTestActiv.CheckState Then

								chkTestSimple(wIndex).Visible = Not bTestOutput

							End If

						End If

					Else

						chkTestSimple(wIndex).Visible = False

					End If

					cmbParamSimple(wIndex).Enabled = Not bTestOutput
					chkTestSelSimple(wIndex).Enabled = Not bTestOutput

					' Invert and mask controls are touched only for outputs that already have a
					' parameter.
					If cmbParamSimple(wIndex).Text <> "" Then

						chkInvSimple(wIndex).Enabled = Not bTestOutput

						' During a test with masks in use, the mask button is forced off;
						' otherwise CheckMaskEnabled decides.
						If bTestOutput And bUseMask Then

							cmdMaskSimple(wIndex).Enabled = False

						Else

							Call CheckMaskEnabled(wIndex, 0)

						End If

					End If

				End If

			Next

		End If

		If bDigIOLogicalMode Then

			lblTest.Enabled = Not bTestOutput

		Else

			lblTestSelText.Enabled = Not bTestOutput

		End If

		Dim wNoOfParamsMinus1 As Short = wNoOfParams - 1

		' Spalten Parameter, Operation, Invert, Maske

		For wIndex = 0 To wNoOfParamsMinus1

			' Slot columns are handled only in logical mode and only for the displayed output
			' wNumberOut. When a test ends, empty slots are skipped, so their invert, mask and
			' priority controls keep their disabled state.
			If bDigIOLogicalMode Then

				cmbParam(wIndex).Enabled = Not bTestOutput

				If cmbParam(wIndex).Text <> "" Or bTestOutput Then

					' Slot 0 never has an operator box to enable.
					If wIndex > 0 Then

						cmbOp(wIndex).Enabled = Not bTestOutput

					End If

					' When a test ends, ParamPlace works out which operator boxes belong on
					' instead of enabling all of them.
					If Not bTestOutput Then

						Call ParamPlace(wIndex)

					End If

					If bTestOutput And bUseMask Then

						cmdMask(wIndex).Enabled = False

					Else

						Call CheckMaskEnabled(wNumberOut, wIndex)

					End If

					chkInvert(wIndex).Enabled = Not bTestOutput

                    If bUsePrior Then

                        chkPrior(wIndex).Enabled = Not bTestOutput

                    End If

                End If

            End If

        Next wIndex

        ' Parameter numbers are resent only when bOnline is set.
        If bOnline Then

            SetParamNumber()

        End If

        fraParameters.Enabled = Not bTestOutput
		optFlash.Enabled = Not bTestOutput
		optLogic.Enabled = Not bTestOutput

	End Sub

	''' <summary>
	''' Writes lTestParamNumberLow for an unchecked test box, and lTestParamNumberHigh for a checked
	''' or indeterminate one, into the output's first assignment slot. The control-array index from
	''' GetIndex is the output index.
	''' </summary>
	Private Sub chkTest_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = chkTest.GetIndex(eventSender)

		If bFormIsLoaded Then

			If chkTest(Index).CheckState = 0 Then

				SetValue(sOut(Index).lAssignParamNumber, lTestParamNumberLow, Me.Handle.ToInt32)

			Else

				SetValue(sOut(Index).lAssignParamNumber, lTestParamNumberHigh, Me.Handle.ToInt32)

			End If

		End If

	End Sub

	''' <summary>
	''' Simple-mode twin of chkTest_CheckStateChanged, with the same low/high rule.
	''' </summary>
	Private Sub chkTestSimple_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = chkTestSimple.GetIndex(eventSender)

		If bFormIsLoaded Then

			If chkTestSimple(Index).CheckState = 0 Then

				SetValue(sOut(Index).lAssignParamNumber, lTestParamNumberLow, Me.Handle.ToInt32)

			Else

				SetValue(sOut(Index).lAssignParamNumber, lTestParamNumberHigh, Me.Handle.ToInt32)

			End If

		End If

	End Sub

	''' <summary>
	''' The index is a slot of the displayed output. The stored flag changes first so that
	''' SetDigitalOutNo sends the number with the new sign.
	''' </summary>
	Private Sub chkInvert_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = chkInvert.GetIndex(eventSender)

		If bFormIsLoaded Then

			sOut(wNumberOut).bInvers(Index) = (chkInvert(Index).CheckState <> 0)
			Call SetDigitalOutNo(wNumberOut, Index)

		End If

	End Sub

	''' <summary>
	''' In simple mode the index is the output, and inversion always applies to slot 0.
	''' </summary>
	Private Sub chkInvSimple_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = chkInvSimple.GetIndex(eventSender)

		If bFormIsLoaded Then

			sOut(Index).bInvers(0) = (chkInvSimple(Index).CheckState <> 0)
			Call SetDigitalOutNo(Index, 0)

		End If

	End Sub

	''' <summary>
	''' The text sLanguage(670) means operand False and any other text means True, matching how
	''' ParamPlace fills the box. The whole operator field is then rebuilt and written.
	''' </summary>
	Private Sub cmbOp_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = cmbOp.GetIndex(eventSender)

		If bFormIsLoaded Then

			If cmbOp(Index).Text = sLanguage(670) Then

				sOut(wNumberOut).bOperand(Index) = False

			Else

				sOut(wNumberOut).bOperand(Index) = True

			End If

			Call OperationValue(wNumberOut)

		End If

	End Sub

	''' <summary>
	''' Every key press is swallowed, so an operator can be changed only by picking from the list.
	''' </summary>
	Private Sub cmbOp_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim Index As Short = cmbOp.GetIndex(eventSender)

		KeyAscii = 0
		eventArgs.KeyChar = Chr(KeyAscii)

		If KeyAscii = 0 Then eventArgs.Handled = True

	End Sub

	''' <summary>
	''' Reacts only when a slot is emptied; other text changes take effect on Enter, Leave or a list
	''' pick.
	''' </summary>
	Private Sub cmbParam_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = cmbParam.GetIndex(eventSender)
		Dim wIndex As Short
		Dim wIndexParam As Short

		If bFormIsLoaded Then

            If cmbParam(Index).Text = "" Then

                sOut(wNumberOut).sParameter(Index) = ""
                sOut(wNumberOut).lOutputNumber(Index) = 0

                ' A disabled operator box marks this slot as the first used one. If an earlier
                ' slot is still used, nothing changes; otherwise the next used slot loses its
                ' operator and becomes the first.
                If Not cmbOp(Index).Enabled Then

                    For wIndex = 0 To wNoOfParams - 1

                        If wIndex < Index Then

                            If cmbParam(wIndex).Text <> "" Then

                                Exit For

                            End If

                        ElseIf wIndex > Index Then

                            If cmbParam(wIndex).Text <> "" Then

                                cmbOp(wIndex).Enabled = False
                                cmbOp(wIndex).Text = ""

                                Exit For

                            End If

						End If

					Next wIndex

					' The loop variable reaches wNoOfParams only when the loop ran through without
					' Exit For, meaning no other slot holds a parameter, so the output is marked
					' unused.
					If wIndex = wNoOfParams Then

						If sOut(wNumberOut).bOutputUse Then

                            OutputUse(wNumberOut, False)
							sOut(wNumberOut).bOutputUse = False

						End If

					End If

                End If

                cmbOp(Index).Enabled = False
                cmbOp(Index).Text = ""
                sOut(wNumberOut).bOperand(Index) = False

				' 128 is the value optFlash writes, and it is left in place here so that emptying
				' a slot does not overwrite it.
				If Not sOut(wNumberOut).lAssignOperationValue = 128 Then

					Call OperationValue(wNumberOut)

				End If

				chkInvert(Index).Enabled = False
				' Resetting the check state raises chkInvert_CheckStateChanged, which also writes
				' this slot.
				chkInvert(Index).CheckState = 0

                If bUsePrior Then

                    chkPrior(Index).Enabled = False
                    chkPrior(Index).CheckState = 0
                    SetValue(sOut(wNumberOut).lAssignPriorNumber, sOut(wNumberOut).lAssignPriorValue And Not CInt(2 ^ (Index - 1)), Me.Handle.ToInt32)

                End If

                If bUseMask Then

                    cmdMask(Index).Enabled = False
                    sOut(wNumberOut).lMaskValue(Index) = 0
                    SetValue(sOut(wNumberOut).lAssignMaskNumber + Index, 0, Me.Handle.ToInt32)

                End If

                ' Sends the emptied slot's number, now 0.
                Call SetDigitalOutNo(wNumberOut, Index)

            End If

		End If

	End Sub

	''' <summary>
	''' Acts only when the picked text differs from the stored text. List entry 0 empties the slot.
	''' Any other entry takes its number from lNumParamInList at the same position, so that array
	''' must run parallel to the list items.
	''' </summary>
	Private Sub cmbParam_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = cmbParam.GetIndex(eventSender)
		Dim wList As Short

		If bFormIsLoaded Then

			If sOut(wNumberOut).sParameter(Index) <> cmbParam(Index).Text Then

				wList = cmbParam(Index).SelectedIndex

				If wList = 0 Then

					sOut(wNumberOut).sParameter(Index) = ""
					sOut(wNumberOut).lOutputNumber(Index) = 0

				Else

                    sOut(wNumberOut).sParameter(Index) = cmbParam(Index).Text
                    sOut(wNumberOut).lOutputNumber(Index) = lNumParamInList(wList)

                End If

				Call SetDigitalOutNo(wNumberOut, Index)

                Call ParamPlace(Index)

                ' Inversion is allowed only for a real entry, while priority is enabled even for
                ' entry 0.
                If wList > 0 Then

                    chkInvert(Index).Enabled = True

                Else

                    chkInvert(Index).Enabled = False

                End If

                If bUsePrior Then

                    chkPrior(Index).Enabled = True

                End If

                ' A new parameter always starts with mask 0 on the unit, and CheckMaskEnabled then
                ' decides whether the mask button is offered.
                If bUseMask Then

                    sOut(wNumberOut).lMaskValue(Index) = 0
                    SetValue(sOut(wNumberOut).lAssignMaskNumber + Index, 0, Me.Handle.ToInt32)
                    Call CheckMaskEnabled(wNumberOut, Index)

                End If

            End If

		End If

	End Sub

	''' <summary>
	''' Sets the operator box of slot Index, and of the next used slot, from which slots hold text.
	''' If an earlier slot is used, Index gets an operator showing its stored bOperand. If Index is
	''' the first used slot, the next used slot gets its operator instead. For example, with slots 0
	''' and 2 filled, calling this for slot 0 enables slot 2's operator.
	''' </summary>
	Private Sub ParamPlace(ByRef Index As Short)

		Dim wIndex As Short

		cmbOp(Index).Enabled = False

		For wIndex = 0 To wNoOfParams - 1

			' Both slots hold text; when wIndex equals Index neither inner branch applies.
			If (cmbParam(wIndex).Text <> "") And (cmbParam(Index).Text <> "") Then

				If wIndex < Index Then

					If sOut(wNumberOut).lOutputNumber(Index) <> 0 Then

						cmbOp(Index).Enabled = True

						If sOut(wNumberOut).bOperand(Index) Then

							cmbOp(Index).Text = sLanguage(671)

						Else

							cmbOp(Index).Text = sLanguage(670)

						End If

					End If

				ElseIf wIndex > Index Then

					If Not cmbOp(Index).Enabled Then

						If sOut(wNumberOut).bOperand(wIndex) Then

							cmbOp(wIndex).Text = sLanguage(671)

						Else

							cmbOp(wIndex).Text = sLanguage(670)

						End If

						cmbOp(wIndex).Enabled = True
						Exit For

					End If

				End If

			Else

				' Reached when slot wIndex or slot Index is empty. It sets bOutputUse once Index
				' holds a parameter other than sLanguage(1327), and clears it when Index holds
				' exactly that text.
				If Not sOut(wNumberOut).bOutputUse Then

					If (cmbParam(Index).Text <> "") And (cmbParam(Index).Text <> sLanguage(1327)) Then

						Call OutputUse(wNumberOut, True)
						sOut(wNumberOut).bOutputUse = True

					End If

				Else

					If cmbParam(Index).Text = sLanguage(1327) Then

						Call OutputUse(wNumberOut, False)
						sOut(wNumberOut).bOutputUse = False

					End If

				End If

			End If

		Next wIndex

	End Sub

	''' <summary>
	''' Only backspace, digits and Enter get through; every other key is dropped. Enter resolves the
	''' typed text against the list.
	''' </summary>
	Private Sub cmbParam_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim Index As Short = cmbParam.GetIndex(eventSender)
		Dim wList As Short

		If KeyAscii = 8 Then

			'passt schon

		ElseIf KeyAscii >= vbKey0 And KeyAscii <= vbKey9 Then

			'passt schon

		ElseIf KeyAscii = vbKeyReturn Then

			' Entry 0 is skipped, and the bound comes from box 0's list, so every box is assumed
			' to share its length. An exact text match commits only when it changed. A typed
			' number equal to an entry's parameter number replaces the text with that entry and
			' always commits; for example, typing 42 where lNumParamInList(5) = 42 shows entry 5.
			For wList = 1 To cmbParam(0).Items.Count - 1

				If cmbParam(Index).Text = cmbParam(Index).Items.Item(wList).ToString Then

					If sOut(wNumberOut).sParameter(Index) <> cmbParam(Index).Text Then

						sOut(wNumberOut).sParameter(Index) = cmbParam(Index).Text
						sOut(wNumberOut).lOutputNumber(Index) = lNumParamInList(wList)
						Call SetDigitalOutNo(wNumberOut, Index)
						Call ParamPlace(Index)
						chkInvert(Index).Enabled = True

                        If bUsePrior Then

                            chkPrior(Index).Enabled = True

                        End If

                        If bUseMask Then
                            sOut(wNumberOut).lMaskValue(Index) = 0
                            SetValue(sOut(wNumberOut).lAssignMaskNumber + Index, 0, Me.Handle.ToInt32)
                            Call CheckMaskEnabled(wNumberOut, Index)

                        End If

                    End If

					' Exiting here skips the KeyChar lines below, so the Enter key is passed on
					' unhandled.
					Exit Sub

				ElseIf Val(cmbParam(Index).Text) = lNumParamInList(wList) Then

					cmbParam(Index).Text = cmbParam(Index).Items.Item(wList).ToString
					sOut(wNumberOut).sParameter(Index) = cmbParam(Index).Text
					sOut(wNumberOut).lOutputNumber(Index) = lNumParamInList(wList)
					Call SetDigitalOutNo(wNumberOut, Index)
					Call ParamPlace(Index)
					chkInvert(Index).Enabled = True

                    If bUsePrior Then

                        chkPrior(Index).Enabled = True

                    End If

                    If bUseMask Then
                        sOut(wNumberOut).lMaskValue(Index) = 0
                        SetValue(sOut(wNumberOut).lAssignMaskNumber + Index, 0, Me.Handle.ToInt32)
                        Call CheckMaskEnabled(wNumberOut, Index)

                    End If

                    Exit Sub

				End If

			Next wList

			' No match: the box goes back to the stored parameter text.
			cmbParam(Index).Text = sOut(wNumberOut).sParameter(Index)

		Else

			KeyAscii = 0

		End If

		eventArgs.KeyChar = Chr(KeyAscii)

		If KeyAscii = 0 Then eventArgs.Handled = True

	End Sub

	''' <summary>
	''' Resolves the typed text exactly as Enter does in cmbParam_KeyPress, but runs even before
	''' bFormIsLoaded is set.
	''' </summary>
	Private Sub cmbParam_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = cmbParam.GetIndex(eventSender)
		Dim wList As Short

		For wList = 1 To cmbParam(0).Items.Count - 1

			If cmbParam(Index).Text = cmbParam(Index).Items.Item(wList).ToString Then

				If sOut(wNumberOut).sParameter(Index) <> cmbParam(Index).Text Then

					sOut(wNumberOut).sParameter(Index) = cmbParam(Index).Text
					sOut(wNumberOut).lOutputNumber(Index) = lNumParamInList(wList)
					Call SetDigitalOutNo(wNumberOut, Index)
					Call ParamPlace(Index)
					chkInvert(Index).Enabled = True

                    If bUsePrior Then

                        chkPrior(Index).Enabled = True

                    End If

                    If bUseMask Then
                        sOut(wNumberOut).lMaskValue(Index) = 0
                        SetValue(sOut(wNumberOut).lAssignMaskNumber + Index, 0, Me.Handle.ToInt32)
                        Call CheckMaskEnabled(wNumberOut, Index)

                    End If

                End If

				Exit Sub

			ElseIf Val(cmbParam(Index).Text) = lNumParamInList(wList) Then

				cmbParam(Index).Text = cmbParam(Index).Items.Item(wList).ToString
				sOut(wNumberOut).sParameter(Index) = cmbParam(Index).Text
				sOut(wNumberOut).lOutputNumber(Index) = lNumParamInList(wList)
				Call SetDigitalOutNo(wNumberOut, Index)
				Call ParamPlace(Index)
				chkInvert(Index).Enabled = True

                If bUsePrior Then

                    chkPrior(Index).Enabled = True

                End If

                If bUseMask Then
                    sOut(wNumberOut).lMaskValue(Index) = 0
                    SetValue(sOut(wNumberOut).lAssignMaskNumber + Index, 0, Me.Handle.ToInt32)
                    Call CheckMaskEnabled(wNumberOut, Index)

                End If

                Exit Sub

			End If

		Next wList

		cmbParam(Index).Text = sOut(wNumberOut).sParameter(Index)

	End Sub

    ''' <summary>
    ''' Simple mode: emptying the box clears the output's parameter, writes 0, and turns off
    ''' inversion and mask.
    ''' </summary>
    Private Sub cmbParamSimple_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim Index As Short = cmbParamSimple.GetIndex(eventSender)

        If bFormIsLoaded Then

		    If cmbParamSimple(Index).Text = "" Then

			    sOut(Index).sParameter(0) = ""
			    sOut(Index).lOutputNumber(0) = 0

                Call SetDigitalOutNo(Index, 0)
                chkInvSimple(Index).CheckState = 0
                chkInvSimple(Index).Enabled = False

                If bUseMask Then

                    cmdMaskSimple(Index).Enabled = False
                    sOut(Index).lMaskValue(0) = 0
                    SetValue(sOut(Index).lAssignMaskNumber, 0, Me.Handle.ToInt32)

                End If

            End If

        End If

    End Sub
    
    ''' <summary>
    ''' Writes on every pick without comparing against the stored parameter, so re-picking the same
    ''' entry still resets the mask. Picking entry 0 also blanks the text, which raises
    ''' cmbParamSimple_TextChanged.
    ''' </summary>
    Private Sub cmbParamSimple_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim Index As Short = cmbParamSimple.GetIndex(eventSender)
        Dim wList As Short

        If bFormIsLoaded Then

            wList = cmbParamSimple(Index).SelectedIndex

			If wList = 0 Then

				sOut(Index).sParameter(0) = ""
				sOut(Index).lOutputNumber(0) = 0
				cmbParamSimple(Index).Text = ""

			Else

                sOut(Index).sParameter(0) = cmbParamSimple(Index).Text
                sOut(Index).lOutputNumber(0) = lNumParamInList(wList)

            End If

			Call SetDigitalOutNo(Index, 0)

			If wList > 0 Then

				chkInvSimple(Index).Enabled = True

			Else

				chkInvSimple(Index).Enabled = False

			End If

			If bUseMask Then

				sOut(Index).lMaskValue(0) = 0
				SetValue(sOut(Index).lAssignMaskNumber, 0, Me.Handle.ToInt32)
				Call CheckMaskEnabled(Index, 0)

			End If

		End If

	End Sub

	''' <summary>
	''' Same key filtering as cmbParam_KeyPress. Here an exact text match commits even when
	''' unchanged, which resets the mask to 0.
	''' </summary>
	Private Sub cmbParamSimple_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)

		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim Index As Short = cmbParamSimple.GetIndex(eventSender)
		Dim wList As Short

		If KeyAscii = 8 Then

			'passt schon

		ElseIf KeyAscii >= vbKey0 And KeyAscii <= vbKey9 Then

			'passt schon

		ElseIf KeyAscii = vbKeyReturn Then

			For wList = 1 To cmbParamSimple(0).Items.Count - 1

				If cmbParamSimple(Index).Text = cmbParamSimple(Index).Items.Item(wList).ToString Then

					sOut(Index).sParameter(0) = cmbParamSimple(Index).Text
					sOut(Index).lOutputNumber(0) = lNumParamInList(wList)
					Call SetDigitalOutNo(Index, 0)

					chkInvSimple(Index).Enabled = True

					If bUseMask Then

						sOut(Index).lMaskValue(0) = 0
						SetValue(sOut(Index).lAssignMaskNumber, 0, Me.Handle.ToInt32)
						Call CheckMaskEnabled(Index, 0)

					End If

					Exit Sub

				ElseIf Val(cmbParamSimple(Index).Text) = lNumParamInList(wList) Then

					cmbParamSimple(Index).Text = cmbParamSimple(Index).Items.Item(wList).ToString
					sOut(Index).sParameter(0) = cmbParamSimple(Index).Text
					sOut(Index).lOutputNumber(0) = lNumParamInList(wList)
					Call SetDigitalOutNo(Index, 0)
					chkInvSimple(Index).Enabled = True

					If bUseMask Then

						sOut(Index).lMaskValue(0) = 0
						SetValue(sOut(Index).lAssignMaskNumber, 0, Me.Handle.ToInt32)
						Call CheckMaskEnabled(Index, 0)

					End If

					Exit Sub

				End If

			Next wList

			cmbParamSimple(Index).Text = sOut(Index).sParameter(0)

		Else

			KeyAscii = 0

		End If

		eventArgs.KeyChar = Chr(KeyAscii)

		If KeyAscii = 0 Then eventArgs.Handled = True

	End Sub

	''' <summary>
	''' CheckMaskEnabled serves as a guard here. When it allows, lNumberPar remembers the slot for
	''' cmdOk_Click, and the 16 boxes are loaded from the stored mask, so a mask of 9 checks boxes 0
	''' and 3.
	''' </summary>
	Private Sub cmdMask_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

		Dim Index As Short = cmdMask.GetIndex(eventSender)
		Dim wIndex As Short

		If CheckMaskEnabled(wNumberOut, Index) Then

			bMaskCheck = True
			lNumberPar = Index

			For wIndex = 0 To 15

				If sOut(wNumberOut).lMaskValue(Index) And (2 ^ wIndex) Then

					chkErrorBitName(wIndex).CheckState = 1

				Else

					chkErrorBitName(wIndex).CheckState = 0

				End If

			Next wIndex

			ViewInit()

		End If

	End Sub

	''' <summary>
	''' Only the option becoming checked acts. Flash mode hides the operator boxes of slots 1 and
	''' up, shows the priority column when used, and replaces the operator bits with the fixed value
	''' 128.
	''' </summary>
	Private Sub optFlash_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optFlash.CheckedChanged

		If eventSender.checked Then

            Dim wIndex As Short
            Dim wNoOfParamsMinus1 As Short = wNoOfParams - 1

			For wIndex = 0 To wNoOfParamsMinus1

				If wIndex > 0 Then

					cmbOp(wIndex).Visible = False

				End If

                If bUsePrior Then

                    chkPrior(wIndex).Visible = True

                End If

            Next wIndex

            If bUsePrior Then

                lblPrior.Visible = True

            End If

            sOut(wNumberOut).lAssignOperationValue = 128
            SetValue(sOut(wNumberOut).lAssignOperationNumber, sOut(wNumberOut).lAssignOperationValue, Me.Handle.ToInt32)

        End If

	End Sub

	''' <summary>
	''' Logic mode shows the operators, hides the priority column, and rebuilds the operation value
	''' from the stored bOperand flags, which replaces 128.
	''' </summary>
	Private Sub optLogic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optLogic.CheckedChanged

		If eventSender.Checked Then

            Dim wIndex As Short
            Dim wNoOfParamsMinus1 As Short = wNoOfParams - 1

			For wIndex = 0 To wNoOfParamsMinus1

				If wIndex > 0 Then

					cmbOp(wIndex).Visible = True

                End If

                If bUsePrior Then

                    chkPrior(wIndex).Visible = False

                End If

            Next wIndex

            If bUsePrior Then

                lblPrior.Visible = False

            End If

            Call OperationValue(wNumberOut)

        End If

	End Sub


    ''' <summary>
    ''' Simple mode: leaving the parameter box takes a typed list entry or parameter number as the
    ''' output's parameter, as cmbParam_Leave does for the logical mode; anything else shows the
    ''' parameter held before.
    ''' </summary>
    Private Sub cmbParamSimple_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = cmbParamSimple.GetIndex(eventSender)
        Dim wList As Short

        ' An unloaded form or an empty box leaves at once, and one test covers both a text match
        ' and a number match.
        If Not bFormIsLoaded Or cmbParamSimple(Index).Text = "" Then Exit Sub
        For wList = 1 To cmbParamSimple(Index).Items.Count - 1
            If cmbParamSimple(Index).Text = cmbParamSimple(Index).Items.Item(wList).ToString Or Val(cmbParamSimple(Index).Text) = lNumParamInList(wList) Then
                ' The text is always replaced by the list entry, but sOut and the unit are updated
                ' only when the parameter changed. The mask button is enabled directly, without
                ' consulting CheckMaskEnabled.
                cmbParamSimple(Index).Text = cmbParamSimple(Index).Items.Item(wList).ToString
                If sOut(Index).sParameter(0) <> cmbParamSimple(Index).Text Then
                    sOut(Index).sParameter(0) = cmbParamSimple(Index).Text
                    sOut(Index).lOutputNumber(0) = lNumParamInList(wList)
                    Call SetDigitalOutNo(Index, 0)
                    chkInvSimple(Index).Enabled = True
                    If bUseMask Then
                        sOut(Index).lMaskValue(0) = 0
                        SetValue(sOut(Index).lAssignMaskNumber, 0, Me.Handle.ToInt32)
                        cmdMaskSimple(Index).Enabled = True
                    End If
                End If
                Exit Sub
            End If
        Next wList
        ' No match: the box goes back to the stored parameter text.
        cmbParamSimple(Index).Text = sOut(Index).sParameter(0)
    End Sub

    ''' <summary>
    ''' Logical mode: the checked output becomes the one shown in the parameter frame, with its
    ''' parameters, inversions, priorities and operators.
    ''' </summary>
    Private Sub optOutput_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Index As Short = optOutput.GetIndex(eventSender)
        Dim wIndex As Short
        Dim bLoaded As Boolean = bFormIsLoaded

        ' The option losing its check raises this handler too; only the newly checked one acts.
        If Not CType(eventSender, RadioButton).Checked Then Exit Sub
        wNumberOut = Index
        ' The boxes are filled without their change handlers writing to the unit.
        bFormIsLoaded = False
        For wIndex = 0 To wNoOfParams - 1
            cmbParam(wIndex).Text = sOut(wNumberOut).sParameter(wIndex)
            chkInvert(wIndex).CheckState = If(sOut(wNumberOut).bInvers(wIndex), CheckState.Checked, CheckState.Unchecked)
            chkInvert(wIndex).Enabled = (cmbParam(wIndex).Text <> "")
            If bUsePrior Then
                chkPrior(wIndex).CheckState = If(sOut(wNumberOut).bPrior(wIndex), CheckState.Checked, CheckState.Unchecked)
                chkPrior(wIndex).Enabled = (cmbParam(wIndex).Text <> "")
            End If
        Next
        ' ParamPlace reads every slot's text, so it runs in a second pass after all boxes are
        ' filled. It does not check bFormIsLoaded, so it can still call OutputUse here.
        For wIndex = 0 To wNoOfParams - 1
            ParamPlace(wIndex)
        Next
        ' The earlier value is restored rather than set to True, so a call during form load stays
        ' silent.
        bFormIsLoaded = bLoaded
    End Sub

End Class
