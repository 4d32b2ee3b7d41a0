''' <summary>
''' Exchanges parameter sets and version data with a handheld programmer over the main form's serial
''' port. Each command button hands its work to a shared waiting routine or modal window. It then
''' reads a global result code (sWaiting.wReturnValue or wGlobalReturnValue) to choose a message,
''' enable or disable buttons, or close the form. On load, InitHP shows or hides buttons by
''' programmer version and access level and fills the version labels from sDataSetVersion. Closing
''' the form closes the serial port if it is open.
''' </summary>
Friend Class frmHandProg
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' The help file name is reassigned each time the form becomes visible, so a change to
	''' sHelpFile made while the form is hidden applies on the next show.
	''' </summary>
	Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		If Me.Visible Then HelpProvider1.HelpNamespace = sHelpFile
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub cmdDownload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDownload.Click
		
		' The form stays hidden while the modal load window runs. A return value of -1 starts
		' ProgrammToGovernor; any other value just shows this form again and stops.
		Me.Visible = False
		Dim frmLoad As New frmProgLoad
		bTryChangeBaudrate = True
		wGlobalHandOver = 0
		MainModule.ShowModalWindow(frmLoad)
		If wGlobalReturnValue = -1 Then
			Call ProgrammToGovernor(0)
		Else
			MyBase.Show()
			Exit Sub
		End If
		
		' After the transfer, 0 shows a message and closes the form, -1 shows the form again, and
		' any other code closes it without a message.
		Select Case sWaiting.wReturnValue
			Case 0
				NORROLIXMsgBox(sLanguage(23), 48, sLanguage(22), -1)
				Me.Close()
			Case -1
				MyBase.Show()
			Case Else
				Me.Close()
		End Select
	End Sub
	
	Private Sub cmdSendConfigData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSendConfigData.Click
		Cursor.Current = Cursors.WaitCursor
		modWait.ShowWaitingWindow(eWaitingRoutine.eHP_SendParamSet1, sLanguage(22), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
		Cursor.Current = Cursors.Default
		
		' Code 0 copies the version values from sVersion into sDataSetVersion and shows them; for
		' example, hardware 1234 formats as 12.34 and software 12345 as 12.3.45. Codes 1 and 2
		' only show a message, and other codes are ignored.
		Select Case sWaiting.wReturnValue
			Case 0
				sDataSetVersion.lHardware = sVersion.lHardware
				sDataSetVersion.lHardwareTyp = sVersion.lHardwareTyp
				sDataSetVersion.lSoftware = sVersion.lSoftware
				sDataSetVersion.lParameter = sVersion.lParameter
				
				lblHWVersion.Text = Format(sDataSetVersion.lHardware, "00\.00")
				lblSWVersion.Text = Format(sDataSetVersion.lSoftware, "00\.0\.00")
				NORROLIXMsgBox(sLanguage(483), 48, sLanguage(22), -1)
			Case 1
				NORROLIXMsgBox(sLanguage(484), 48, sLanguage(22), -1)
			Case 2
				NORROLIXMsgBox(sLanguage(485) & vbCrLf & sLanguage(486), 48, sLanguage(22), -1)
		End Select
	End Sub
	
	''' <summary>
	''' Same flow as cmdSendConfigData_Click, but runs eHP_SendParamSet0 instead of
	''' eHP_SendParamSet1 and shows its own waiting text.
	''' </summary>
	Private Sub cmdSendData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSendData.Click
		Cursor.Current = Cursors.WaitCursor
		modWait.ShowWaitingWindow(eWaitingRoutine.eHP_SendParamSet0, sLanguage(22), sLanguage(508), eWaitingType.eMsgOnly, Nothing)
		Cursor.Current = Cursors.Default
		
		Select Case sWaiting.wReturnValue
			Case 0
				sDataSetVersion.lHardware = sVersion.lHardware
				sDataSetVersion.lHardwareTyp = sVersion.lHardwareTyp
				sDataSetVersion.lSoftware = sVersion.lSoftware
				sDataSetVersion.lParameter = sVersion.lParameter
				
				lblHWVersion.Text = Format(sDataSetVersion.lHardware, "00\.00")
				lblSWVersion.Text = Format(sDataSetVersion.lSoftware, "00\.0\.00")
				NORROLIXMsgBox(sLanguage(483), 48, sLanguage(22), -1)
			Case 1
				NORROLIXMsgBox(sLanguage(484), 48, sLanguage(22), -1)
			Case 2
				NORROLIXMsgBox(sLanguage(485) & vbCrLf & sLanguage(486), 48, sLanguage(22), -1)
		End Select
	End Sub
	
	Private Sub cmdGetData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetData.Click
		
		' Unsaved offline changes can be saved before receiving, and only a Yes answer saves them.
		' The flag is cleared whatever the answer.
		If bParamsOfflineChanged = True Then
			If NORROLIXMsgBox(sLanguage(487) & vbCrLf & sLanguage(488), 52, sLanguage(22), -1) = MsgBoxResult.Yes Then ParamSave(eSaveModes.eSaveAll, False)
			bParamsOfflineChanged = False
		End If
		
		Cursor.Current = Cursors.WaitCursor
		modWait.ShowWaitingWindow(eWaitingRoutine.eHP_ReceiveParamSet, sLanguage(22), sLanguage(506), eWaitingType.eMsgOnly, Nothing)
		Cursor.Current = Cursors.Default
		
		Select Case sWaiting.wReturnValue
			Case 0
				' The first successful receive enables sending. Config sending also needs
				' Handprogrammer.lLoadedParams above zero.
				If cmdSendData.Enabled = False Then
					cmdSendData.Enabled = True
					If Handprogrammer.lLoadedParams > 0 Then
						cmdSendConfigData.Enabled = True
					End If
				End If
				NORROLIXMsgBox(sLanguage(489) & vbCrLf & sLanguage(490), 48, sLanguage(22), -1)
			Case 1
				NORROLIXMsgBox(sLanguage(485) & vbCrLf & sLanguage(486), 48, sLanguage(22), -1)
				' Code 1 closes the form after its message. Codes 3, 4 and 5 keep the form open
				' but disable receiving and config sending.
				Me.Close()
			Case 2
				NORROLIXMsgBox(sLanguage(491), 48, sLanguage(22), -1)
			Case 3, 4
				NORROLIXMsgBox(sLanguage(492), 48, sLanguage(22), -1)
				cmdGetData.Enabled = False
				cmdSendConfigData.Enabled = False
			Case 5
				NORROLIXMsgBox("FenneVik " & sLanguage(493) & vbCrLf & sLanguage(494), 48, sLanguage(22), -1)
				cmdGetData.Enabled = False
				cmdSendConfigData.Enabled = False
		End Select
	End Sub
	
	Private Sub cmdSetLevelID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetLevelID.Click
		
		fGlobalHandOver1 = 0
		Call ShowModalWindow(My.Forms.frmSetLevelID)
		
		' wResult starts as failure; only 0 counts as success.
		Dim wResult As Short = 1
		' Only a return value of 1 from the level ID dialog proceeds; any other value does nothing
		' further.
		If wGlobalReturnValue = 1 Then
			Cursor.Current = Cursors.WaitCursor
			
			' For version 301, the four steps run in order, and each runs only if the one before
			' returned 0. wResult takes the code of the last step, so an earlier failure leaves it
			' at 1.
			If sHPVersion.wVersion = 301 Then
				If CommInitializeEEPROM() = 0 Then
					If CommSendNORROLIXSerialNoDate(sHPVersion.lSerialNumber, sHPVersion.lSerialDateYearMonth) = 0 Then
						If CommSendHandprogrammerConfig() = 0 Then
							wResult = CommSaveECUPage()
						End If
					End If
				End If
			Else
				If HP_SendLevelID() Then wResult = 0
			End If
			If wResult = 0 Then
				NORROLIXMsgBox(sLanguage(495), 48, sLanguage(22), -1)
			Else
				NORROLIXMsgBox(sLanguage(496), 48, sLanguage(22), -1)
			End If
			Cursor.Current = Cursors.Default
		End If
	End Sub
	
	
	Private Sub frmHandProg_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Call GlobalKeyHandler(eventArgs, Me)
	End Sub
	
	
	''' <summary>
	''' Language text and window position are set before InitHP, which then sets button visibility,
	''' enabling and the version labels.
	''' </summary>
	Private Sub frmHandProg_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Cursor.Current = Cursors.WaitCursor
		Call SetLanguageText()
		Call SetWinStartPos(Me)
		Call InitHP()
		Cursor.Current = Cursors.Default
	End Sub
	
	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
	End Sub
	
	Public Sub SetLanguageText()
		Call SetFormFont(Me, "")
		Me.Text = sLanguage(22)
		lblConnect.Text = sLanguage(498)
		fraDataSet.Text = sLanguage(499)
		cmdSetLevelID.Text = sLanguage(500)
		cmdDownload.Text = sLanguage(501)
		cmdSendData.Text = sLanguage(502)
		cmdSendConfigData.Text = sLanguage(503)
		cmdGetData.Text = sLanguage(504)
		cmdClose.Text = sLanguage(168)
		lblSWVersionCapt.Text = sLanguage(267)
		lblHWVersionCapt.Text = sLanguage(268)
	End Sub
	
	
	''' <summary>
	''' Runs on every close path, including the Close calls in the result handlers. An exception
	''' while closing the port is shown in a message box rather than thrown.
	''' </summary>
	Private Sub frmHandProg_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			If gfrmMain.SerialPort.IsOpen Then gfrmMain.SerialPort.Close()
			bTimeOut = False
		Catch ex As Exception
			MessageBox.Show(ex.ToString())
		End Try
	End Sub

	
	Private Sub InitHP()
		
		Select Case sHPVersion.wVersion
			Case 200
				lblHPVersion.Text = "Programmer 2"
			Case Else
				lblHPVersion.Text = "Programmer 3"
		End Select
		
		' Version 200 hides both the level ID and download buttons. Other versions show level ID
		' only when one of the three role flags is set, and hide download when GetMaxLevel returns
		' less than 6.
		If sHPVersion.wVersion = 200 Then
			cmdSetLevelID.Visible = False
			cmdDownload.Visible = False
		Else
			If bNORROLIXDevelopment Or bNORROLIXProduction Or bNORROLIXEmployee Then 
				cmdSetLevelID.Visible = True
			Else 
				cmdSetLevelID.Visible = False
			End If
			If GetMaxLevel(wDongleAccessMode) < 6 Then cmdDownload.Visible = False
		End If
		
		' The frame is 65 high without the user software row and 80 high with it.
		With sDataSetVersion
			If .lUserSoftware = 0 Then
				lblUserSWVersionCapt.Visible = False
				lblUserSWVersion.Visible = False
				fraDataSet.Height = 65
			Else
				lblUserSWVersionCapt.Visible = True
				lblUserSWVersion.Visible = True
				fraDataSet.Height = 80
			End If
			
			' A zero hardware version shows placeholder text in all three labels and disables
			' receiving.
			If .lHardware = 0 Then
				lblHWVersion.Text = sLanguage(497)
				lblSWVersion.Text = sLanguage(497)
				lblUserSWVersion.Text = sLanguage(497)
				cmdGetData.Enabled = False
			Else
				lblHWVersion.Text = Format(.lHardware, "00\.00")
				' The extended format gives the middle part two digits, so 10203 shows as 01.02.03
				' rather than 10.2.03.
				If .bExtendedSoftwareVersion Then
					lblSWVersion.Text = Format(.lSoftware, "00\.00\.00")
				Else
					lblSWVersion.Text = Format(.lSoftware, "00\.0\.00")
				End If
				lblUserSWVersion.Text = Format(.lUserSoftware, "00\.0\.00")
			End If

			' When bVersionInit is False, both send buttons are disabled. Otherwise config sending
			' is disabled only when GetNoOfParamInMask returns 0.
			If bVersionInit = False Then
				cmdSendData.Enabled = False
				cmdSendConfigData.Enabled = False
			Else
				If GetNoOfParamInMask() = 0 Then
					cmdSendConfigData.Enabled = False
				End If
			End If
		End With
	End Sub
End Class
