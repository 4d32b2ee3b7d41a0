' Reacts to communication status changes for the digital output configuration dialog, and also
' handles its scrolling, output captions and test mode reset. Going online re-enables the test
' controls of available outputs and then forces a full rebuild through the eParamsChanged branch;
' going offline or preparing to go offline stops any running output test. A parameter change or a
' version change removes and disposes the controls created for each output and each parameter,
' keeps only index 0, resets the counts and rebuilds everything through InitDigitalOutputs,
' LoadItem, TestAvailable, LoadIniConfigDigOutputs and ViewInit. A version change only tears down
' and sets bVersionChanged; the rebuild waits for the later eVersionChangeParamsLoaded status.
' bDigIOLogicalModeLocal records which of the two layouts (logical parameter frames or simple
' rows) currently exists, so teardown removes the right set of controls.
Imports C1.Win.C1Command
Imports C1.Win.C1FlexGrid
Imports System.Math

Partial Friend Class frmConfigDigOutputs
	Inherits System.Windows.Forms.Form
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	'   MODULE:         frmConfigIO-DigOut  
	'   FUNCTION:       Dialog for configuration of digital outputs 
	'   INPUT:          -
	'   RETURN:         -
	'
	'   DATE:           04.03.2003
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

	'''
	''' structure for digital output variabels 
	'''
	Private Structure DigOutputStruct
		''' <summary>
		''' Per-output record: the VBFixedArray(8) arrays hold nine slots (indices 0 to 8), and in
		''' the simple layout sParameter(0) supplies the text of the output's parameter combo box.
		''' </summary>
		Dim lAssignParamNumber As Integer
		<VBFixedArray(8)> Dim lOutputNumber() As Integer
		<VBFixedArray(8)> Dim sParameter() As String 'Dim as array for combo box
		Dim lAssignMaskNumber As Integer
		<VBFixedArray(8)> Dim lMaskValue() As Integer
		Dim lAssignOperationNumber As Integer
		Dim lAssignOperationValue As Integer
		Dim lAssignPriorNumber As Integer
		Dim lAssignPriorValue As Integer
		<VBFixedArray(8)> Dim bOperand() As Boolean
		<VBFixedArray(8)> Dim bInvers() As Boolean
		<VBFixedArray(8)> Dim bPrior() As Boolean
		Dim lOutputValueNumber As Integer
		Dim bOutputUse As Boolean
		Dim bCanOutput As Boolean
		Dim bWagoOutput As Boolean
		Dim bCanOutInit As Boolean
		Dim wOutputRealNumber As Short
		
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'   SUB:            Initialize
		'   INPUT:          -
		'   RETURN:         -
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		
		Public Sub Initialize()
			' Structure arrays start as Nothing, so Initialize must run before any slot is used;
			' ReDim (8) gives upper bound 8, which is the same nine slots the VBFixedArray
			' attributes declare.
			ReDim lOutputNumber(8)
			ReDim sParameter(8)
			ReDim lMaskValue(8)
			ReDim bOperand(8)
			ReDim bInvers(8)
			ReDim bPrior(8)
		End Sub
	End Structure
	
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	'   SUB:        ConnectionStatusChange
	'   FUNCTION:   status change routine for form
	'   INPUT:      eStatus - status
	'               lParamChangeNumber - parameter set number
	'               bParamChangeApply - apply parameter
	'   RETURN:     
	'
	'   Date:       21.06.2000
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	
	Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		
		Dim i As Short
		Dim j As Short
		Dim sSysHardSoft As String = ""
		
		Try
			
			Select Case eStatus
				
				Case Kommunikation.eCommStatus.eChangeToOnline
					
					' A test that was switched off by the last offline transition is dealt with
					' once here: SetParamNumber runs and the flag is cleared, so later reconnects
					' do not repeat it.
					If bTestOutputOffLine Then
						SetParamNumber()
						bTestOutputOffLine = False
					End If
					
					' bTestAvailable and bDigOutAvailable are read right after these calls, so
					' these calls must come before the enabling below.
					TestAvailable()
					MakeDigOutSet()
					LoadIniConfigDigOutputs()
					
					If bTestAvailable Then
						chkTestActiv.Enabled = True
						' The logical layout uses chkTestSel and the simple layout uses
						' chkTestSelSimple; only outputs flagged in bDigOutAvailable get their
						' selector enabled, and the rest stay disabled.
						If Definitionen.bDigIOLogicalMode Then
							For i = 0 To wNoOfOutputs - 1
								If bDigOutAvailable(i) Then chkTestSel(i).Enabled = True
								lblTest.Enabled = True
							Next i
						Else
							For i = 0 To wNoOfOutputs - 1
								If bDigOutAvailable(i) Then
									lblTestSelText.Enabled = True
									chkTestSelSimple(i).Enabled = True
								End If
							Next i
						End If
					End If
					CheckPEListChanged(0)
					' Recursive call with parameter number 0, which always passes the filter of
					' the eParamsChanged branch, so every switch to online ends in a complete
					' rebuild of the output controls.
					ConnectionStatusChange(Kommunikation.eCommStatus.eParamsChanged, 0, False)
				Case Kommunikation.eCommStatus.eChangeToOffline
					chkTestActiv.Enabled = False
					' A running test is stopped by unchecking the test box, and bTestOutputOffLine
					' remembers this for the next eChangeToOnline; the message text has its "xxx"
					' placeholder replaced by a line break.
					If bTestOutput Then
						chkTestActiv.CheckState = System.Windows.Forms.CheckState.Unchecked
						bTestOutputOffLine = True
						MainModule.NORROLIXMsgBox(Replace(sLanguage(1383), "xxx", vbCrLf), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text, -1)
					End If
					bSetInit = False
					If Definitionen.bDigIOLogicalMode Then
						lblTest.Enabled = False
						' Only outputs flagged available are touched: their activity image and
						' test box are hidden and their selector is disabled.
						For i = 0 To wNoOfOutputs - 1
							If bDigOutAvailable(i) Then
								imgActivOut(i).Visible = False
								chkTestSel(i).Enabled = False
								chkTest(i).Visible = False
							End If
						Next i
						For j = 0 To wNoOfParams - 1
							imgActivParam(j).Visible = False
						Next j
					Else
						lblTestSelText.Enabled = False
						For i = 0 To wNoOfOutputs - 1
							If bDigOutAvailable(i) Then
								imgActiv(i).Visible = False
								chkTestSelSimple(i).Enabled = False
								chkTestSimple(i).Visible = False
							End If
						Next i
					End If
				' Same test stop as going offline, but without a message box and without disabling
				' any controls.
				Case Kommunikation.eCommStatus.eQueryChangeToOffline
					If bTestOutput Then
						chkTestActiv.CheckState = System.Windows.Forms.CheckState.Unchecked
						bTestOutputOffLine = True
					End If
				Case Kommunikation.eCommStatus.eVersionChange
					' Builds the identity key as system name, hardware type and software version
					' name joined by underscores, e.g. "X", 5 and "V2" give "X_5_V2"; a rebuild
					' happens only when this differs from the stored sMySystemName.
					sSysHardSoft = Definitionen.sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & Definitionen.sProperties.sSoftwareVersionName
					If sMySystemName <> sSysHardSoft Then 'begin version changed
						' And binds tighter than Or, so the dialog closes when the software is not
						' basis software, when common outputs exist, or when there are neither
						' digital nor CAN digital outputs.
						If Definitionen.sProperties.bBasisSoftware = False Or Definitionen.sInOutChannel.wMaxCommonOutputCount > 0 Or Definitionen.sInOutChannel.wMaxDigitalOutCount = 0 And Definitionen.sInOutChannel.wMaxCanDigitalOutCount = 0 Then
							Me.Close()
						Else
							' Setting bVersionChanged defers the rebuild to
							' eVersionChangeParamsLoaded, which does nothing unless this flag is
							' set.
							bVersionChanged = True
							bTestOutputOffLine = False
							'remove old controls
							fraParameters.Visible = False
							fraAllOutputs.Visible = False
							fraSimpleAllOutputs.Visible = False
							chkTestActiv.Visible = False
							cmdOk.Visible = False
							If bDigIOLogicalModeLocal Then
								' The loops stop at index 1: the index-0 controls are kept as
								' templates, and every higher index is removed from the form and
								' then disposed.
								For j = wNoOfParams - 1 To 1 Step -1
									Me.Controls.Remove(fraParam.Item(j))
									fraParam.Item(j).Dispose()
									Me.Controls.Remove(imgActivParam.Item(j))
									imgActivParam.Item(j).Dispose()
									Me.Controls.Remove(imgInactivParam.Item(j))
									imgInactivParam.Item(j).Dispose()
									Me.Controls.Remove(lblNumber.Item(j))
									lblNumber.Item(j).Dispose()
									Me.Controls.Remove(cmbOp.Item(j))
									cmbOp.Item(j).Dispose()
									Me.Controls.Remove(cmbParam.Item(j))
									cmbParam.Item(j).Dispose()
									Me.Controls.Remove(chkPrior.Item(j))
									chkPrior.Item(j).Dispose()
									Me.Controls.Remove(chkInvert.Item(j))
									chkInvert.Item(j).Dispose()
									Me.Controls.Remove(cmdMask.Item(j))
									cmdMask.Item(j).Dispose()
								Next j
								For i = wNoOfOutputs - 1 To 1 Step -1
									Me.Controls.Remove(optOutput.Item(i))
									optOutput.Item(i).Dispose()
									Me.Controls.Remove(imgActivOut.Item(i))
									imgActivOut.Item(i).Dispose()
									Me.Controls.Remove(imgInactivOut.Item(i))
									imgInactivOut.Item(i).Dispose()
									Me.Controls.Remove(chkTest.Item(i))
									chkTest.Item(i).Dispose()
									Me.Controls.Remove(chkTestSel.Item(i))
									chkTestSel.Item(i).Dispose()
									bDigOutAvailable(i) = False
								Next i
								' The index-0 template is given back its stored width and
								' position, so the next build lays out its copies from the
								' original geometry.
								fraParam.Item(0).Width = wParamFraWidth
								fraParameters.Width = wParamsFraWidth
								cmbOp.Item(0).Left = wCmbOpLeft
								fraParam.Item(0).Left = wParamFraLeft
								linParam.Item(0).Visible = True
								linParam.Item(1).Visible = True
								cmdMask.Item(0).Visible = True
							Else
								For i = wNoOfOutputs - 1 To 1 Step -1
									Me.Controls.Remove(lblOutNum.Item(i))
									lblOutNum.Item(i).Dispose()
									Me.Controls.Remove(imgActiv.Item(i))
									imgActiv.Item(i).Dispose()
									Me.Controls.Remove(imgInactiv.Item(i))
									imgInactiv.Item(i).Dispose()
									Me.Controls.Remove(cmbParamSimple.Item(i))
									cmbParamSimple.Item(i).Dispose()
									Me.Controls.Remove(chkInvSimple.Item(i))
									chkInvSimple.Item(i).Dispose()
									Me.Controls.Remove(chkTestSimple.Item(i))
									chkTestSimple.Item(i).Dispose()
									Me.Controls.Remove(chkTestSelSimple.Item(i))
									chkTestSelSimple.Item(i).Dispose()
									Me.Controls.Remove(fraOutValue.Item(i))
									fraOutValue.Item(i).Dispose()
									Me.Controls.Remove(fraTestSimpleSel.Item(i))
									fraTestSimpleSel.Item(i).Dispose()
									Me.Controls.Remove(cmdMaskSimple.Item(i))
									cmdMaskSimple.Item(i).Dispose()
									Me.Controls.Remove(fraSimple.Item(i))
									fraSimple.Item(i).Dispose()
									bDigOutAvailable(i) = False
								Next i
								cmdMaskSimple.Item(0).Visible = False
								fraSimple.Item(0).Width = wSimpleFraWidth
								fraSimpleView.Width = wSimpleViewFraWidth
								fraTestSimpleSel.Item(0).Left = wTestSimpleSelFraLeft
							End If
							' The counts are reset to zero so that the next InitDigitalOutputs
							' starts from an empty set and a second teardown finds nothing to
							' remove.
							wNoOfParams = 0
							wNoOfOutputs = 0
							optLogic.Checked = True
							bMaskCheck = False
							chkInvert.Item(0).Checked = False
							chkInvSimple.Item(0).Checked = False
							chkPrior.Item(0).Checked = False
							chkTest.Item(0).Checked = False
							chkTestSel.Item(0).Checked = False
							chkTestSelSimple.Item(0).Checked = False
							sInOutChannel.bDigitalOutInit = False
							bSetInit = False
							sMySystemName = sSysHardSoft
							' The new layout mode is recorded only now, after teardown, because
							' the removal above had to use the mode the old controls were built
							' in.
							bDigIOLogicalModeLocal = bDigIOLogicalMode
						End If
					End If
				Case Kommunikation.eCommStatus.eVersionChangeParamsLoaded
					' bFormInit stays True for the whole rebuild and is cleared after
					' CheckPEOutInit; if InitDigitalOutputs leaves bDigitalOutInit False, the
					' dialog closes instead.
					If bVersionChanged Then
						bVersionChanged = False
						bFormInit = True
						InitDigitalOutputs()
						If sInOutChannel.bDigitalOutInit Then
							LoadItem()
							TestAvailable()
							LoadIniConfigDigOutputs()
							' MakeDigOutSet runs only while a connection exists.
							If bOnline Then MakeDigOutSet()
							ViewInit()
							If Definitionen.bDigIOLogicalMode Then
								fraParameters.Visible = True
								fraAllOutputs.Visible = True
							Else
								fraSimpleAllOutputs.Visible = True
							End If
							chkTestActiv.Visible = True
							cmdOk.Visible = True
							SetLanguageText()
							If Definitionen.bDigIOLogicalMode Then
								' Calls the CheckedChanged handler directly for the first
								' available output, with Nothing as event arguments, so the
								' parameter view shows that output after the rebuild.
								For i = 0 To wNoOfOutputs - 1
									If bDigOutAvailable(i) Then
										optOutput_CheckedChanged(optOutput.Item(i), Nothing)
										Exit For
									End If
								Next i
							Else
								For i = 0 To wNoOfOutputs - 1
									If bDigOutAvailable(i) Then
										' In the simple layout each available output's combo box
										' shows its first parameter, and its inversion box is
										' enabled only when that text is not empty.
										cmbParamSimple.Item(i).Text = sOut(i).sParameter(0)
										If cmbParamSimple.Item(i).Text <> "" Then chkInvSimple.Item(i).Enabled = True
									End If
								Next i
							End If
							CheckPEOutInit()
							bFormInit = False
						Else
							Me.Close()
						End If
					End If
				Case Kommunikation.eCommStatus.eParamsChanged
					' A rebuild happens when the change is applied, when the number is 0 (used for
					' "all", e.g. from the online switch) or when it matches one of the two test
					' parameter numbers; other numbers are ignored.
					If bParamChangeApply Or lParamChangeNumber = 0 Or lParamChangeNumber = lTestParamNumberLow Or lParamChangeNumber = lTestParamNumberHigh Then
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
						' Window drawing is locked for the whole teardown and rebuild, and it is
						' released with handle 0 together with the cursor reset at the end of this
						' branch.
						Definitionen.LockWindowUpdate(Me.Handle.ToInt32)
						' The digital output set is cleared and any running test is stopped before
						' its controls are disposed.
						Kommunikation.ClearSet(wDigOutSetNumber, False)
						If bTestOutput Then chkTestActiv.CheckState = System.Windows.Forms.CheckState.Unchecked
						'remove old controls
						fraParameters.Visible = False
						fraAllOutputs.Visible = False
						fraSimpleAllOutputs.Visible = False
						chkTestActiv.Visible = False
						cmdOk.Visible = False
						If bDigIOLogicalModeLocal Then
							For j = wNoOfParams - 1 To 1 Step -1
								Me.Controls.Remove(fraParam.Item(j))
								fraParam.Item(j).Dispose()
								Me.Controls.Remove(imgActivParam.Item(j))
								imgActivParam.Item(j).Dispose()
								Me.Controls.Remove(imgInactivParam.Item(j))
								imgInactivParam.Item(j).Dispose()
								Me.Controls.Remove(lblNumber.Item(j))
								lblNumber.Item(j).Dispose()
								Me.Controls.Remove(cmbOp.Item(j))
								cmbOp.Item(j).Dispose()
								Me.Controls.Remove(cmbParam.Item(j))
								cmbParam.Item(j).Dispose()
								Me.Controls.Remove(chkPrior.Item(j))
								chkPrior.Item(j).Dispose()
								Me.Controls.Remove(chkInvert.Item(j))
								chkInvert.Item(j).Dispose()
								Me.Controls.Remove(cmdMask.Item(j))
								cmdMask.Item(j).Dispose()
							Next j
							For i = wNoOfOutputs - 1 To 1 Step -1
								Me.Controls.Remove(optOutput.Item(i))
								optOutput.Item(i).Dispose()
								Me.Controls.Remove(imgActivOut.Item(i))
								imgActivOut.Item(i).Dispose()
								Me.Controls.Remove(imgInactivOut.Item(i))
								imgInactivOut.Item(i).Dispose()
								Me.Controls.Remove(chkTest.Item(i))
								chkTest.Item(i).Dispose()
								Me.Controls.Remove(chkTestSel.Item(i))
								chkTestSel.Item(i).Dispose()
								bDigOutAvailable(i) = False
							Next i
							fraParam.Item(0).Width = wParamFraWidth
							fraParameters.Width = wParamsFraWidth
							cmbOp.Item(0).Left = wCmbOpLeft
							fraParam.Item(0).Left = wParamFraLeft
							linParam.Item(0).Visible = True
							linParam.Item(1).Visible = True
							cmdMask.Item(0).Visible = True
						Else
							For i = wNoOfOutputs - 1 To 1 Step -1
								Me.Controls.Remove(lblOutNum.Item(i))
								lblOutNum.Item(i).Dispose()
								Me.Controls.Remove(imgActiv.Item(i))
								imgActiv.Item(i).Dispose()
								Me.Controls.Remove(imgInactiv.Item(i))
								imgInactiv.Item(i).Dispose()
								Me.Controls.Remove(cmbParamSimple.Item(i))
								cmbParamSimple.Item(i).Dispose()
								Me.Controls.Remove(chkInvSimple.Item(i))
								chkInvSimple.Item(i).Dispose()
								Me.Controls.Remove(chkTestSimple.Item(i))
								chkTestSimple.Item(i).Dispose()
								Me.Controls.Remove(chkTestSelSimple.Item(i))
								chkTestSelSimple.Item(i).Dispose()
								Me.Controls.Remove(fraOutValue.Item(i))
								fraOutValue.Item(i).Dispose()
								Me.Controls.Remove(fraTestSimpleSel.Item(i))
								fraTestSimpleSel.Item(i).Dispose()
								Me.Controls.Remove(cmdMaskSimple.Item(i))
								cmdMaskSimple.Item(i).Dispose()
								Me.Controls.Remove(fraSimple.Item(i))
								fraSimple.Item(i).Dispose()
								bDigOutAvailable(i) = False
							Next i
							cmdMaskSimple.Item(0).Visible = False
							fraSimple.Item(0).Width = wSimpleFraWidth
							fraSimpleView.Width = wSimpleViewFraWidth
							fraTestSimpleSel.Item(0).Left = wTestSimpleSelFraLeft
						End If
						wNoOfParams = 0
						wNoOfOutputs = 0
						optLogic.Checked = True
						bMaskCheck = False
						' Unlike the version change path, the layout mode is updated here just
						' before the rebuild, and bDigitalOutInit is cleared so the check below
						' reflects only this InitDigitalOutputs call.
						bDigIOLogicalModeLocal = Definitionen.bDigIOLogicalMode
						Definitionen.sInOutChannel.bDigitalOutInit = False
						bSetInit = False
						InitDigitalOutputs()
						If Definitionen.sInOutChannel.bDigitalOutInit Then
							LoadItem()
							TestAvailable()
							LoadIniConfigDigOutputs()
							If Kommunikation.bOnline Then MakeDigOutSet()
							ViewInit()
							If Definitionen.bDigIOLogicalMode Then
								fraParameters.Visible = True
								fraAllOutputs.Visible = True
							Else
								fraSimpleAllOutputs.Visible = True
							End If
							chkTestActiv.Visible = True
							cmdOk.Visible = True
							SetLanguageText()
							If Definitionen.bDigIOLogicalMode Then
								For i = 0 To wNoOfOutputs - 1
									If bDigOutAvailable(i) Then
										optOutput_CheckedChanged(optOutput.Item(i), Nothing)
										Exit For
									End If
								Next i
							Else
								For i = 0 To wNoOfOutputs - 1
									If bDigOutAvailable(i) Then
										cmbParamSimple.Item(i).Text = sOut(i).sParameter(0)
										If cmbParamSimple.Item(i).Text <> "" Then chkInvSimple.Item(i).Enabled = True
									End If
								Next i
							End If
							CheckPEOutInit()
							bFormInit = False
						Else
							' If no outputs could be initialised, the dialog closes and the user
							' is told why.
							Me.Close()
							MainModule.NORROLIXMsgBox(sLanguage(1484), MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(1485), -1)
						End If
						Definitionen.LockWindowUpdate(0)
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					End If
				Case Kommunikation.eCommStatus.eParamAccessChange
					' Without full access all editing frames and the test checkbox are disabled;
					' with full access the test checkbox is enabled only while online.
					If Not bFullAccess Then
						fraSimpleAllOutputs.Enabled = False
						fraParameters.Enabled = False
						fraAllOutputs.Enabled = False
						chkTestActiv.Enabled = False
						fraMask.Enabled = False
					Else
						fraSimpleAllOutputs.Enabled = True
						fraParameters.Enabled = True
						fraAllOutputs.Enabled = True
						chkTestActiv.Enabled = bOnline
						fraMask.Enabled = True
					End If
				Case Kommunikation.eCommStatus.eChangeParDef
					' A change of the parameter definition closes the dialog rather than
					' rebuilding it.
					Me.Close()
			End Select
		Catch excep As Exception
			' Any exception in the status handling is shown to the user with its full text and is
			' not passed on.
			MessageBox.Show(excep.ToString)
		End Try
	End Sub
	
	
	
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	'   SUB:        OutputUse
	'   FUNCTION:   change output stext
	'   INPUT:      wIndexOutput - Number of the output button 
	'   
	'   RETURN:     -
	'
	'   DATE:       05.11.03
	''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
	
	Private Sub OutputUse(ByVal wIndexOutput As Short, ByVal bOutputUse As Boolean)
		
		Dim wPosient As Short
		
		' InStr is 1-based and returns 0 when the marker text is missing, so wPosient is the
		' zero-based marker position or -1; e.g. a marker starting at character 7 gives 6.
		wPosient = InStr(1, optOutput.Item(wIndexOutput).Text, sLanguage(783)) - 1
		' A used output loses the marker and the text before it is trimmed; an unused output gets
		' the marker appended only if it is not already there, so repeated calls never add it
		' twice.
		If bOutputUse Then
			If wPosient >= 0 Then optOutput.Item(wIndexOutput).Text = LeftString(optOutput.Item(wIndexOutput).Text, wPosient).Trim()
		Else
			If wPosient < 0 Then optOutput.Item(wIndexOutput).Text = optOutput.Item(wIndexOutput).Text & " " & sLanguage(783)
		End If
	End Sub
	
	Private Sub frmConfigDigOutputs_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' Key presses are forwarded to the shared key handler together with this form.
		GlobalKeyHandler(eventArgs, Me)
	End Sub
	
	
	Private Sub VScrollA_Change() Handles VScrollA.Scroll
		
		' Each scroll step moves the output list up by one option button height plus 4 pixels,
		' e.g. value 3 with height 20 gives a top of -72.
		fraOutputs.Top = -VScrollA.Value * (optOutput(0).Height + 4)
	End Sub
	
	
	Private Sub VScrollSimple_Change() Handles VScrollSimple.Scroll
		' Value 0 leaves the view at -2; otherwise each step moves by the row frame height less 8,
		' plus the 2 offset, e.g. value 2 with height 40 gives -(2*32+2) = -66.
		If VScrollSimple.Value < 1 Then
			fraSimpleView.Top = -2
		Else
			fraSimpleView.Top = -(VScrollSimple.Value * (fraSimple(0).Height - 8) + 2)
		End If
	End Sub
	
	''' <summary>
	''' Returns True when no test is running or the user confirms stopping it, in which case the
	''' test box is unchecked and bTestOutputOffLine is set; returns False only when the user
	''' cancels, and then the test keeps running.
	''' </summary>
	Public Function ResetTestMode() As Boolean
		ResetTestMode = True
		If bTestOutput Then
			If MainModule.NORROLIXMsgBox(Replace(sLanguage(1482), "xxx", vbCrLf), MsgBoxStyle.OkCancel + MsgBoxStyle.Question, Text, -1) = MsgBoxResult.Ok Then
				chkTestActiv.CheckState = System.Windows.Forms.CheckState.Unchecked
				bTestOutputOffLine = True
			Else
				ResetTestMode = False
			End If
		End If
	End Function
End Class
