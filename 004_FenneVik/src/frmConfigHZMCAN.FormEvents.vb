' Event handlers for a CAN configuration form. On load, designer controls named with a prefix and
' a numeric suffix are collected into indexed control arrays and wired to shared handlers. Load
' then builds the grids and lists, reads the configuration, applies language text and selects the
' starting tab, with bInit held True throughout. A communication set number taken during load is
' kept in wHZMCANSet and released when the form closes. Closing can be vetoed by a configuration
' check, and clicks on the PE and AC type grids become either a combo selection or a type change.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports HwParameters


Partial Friend Class frmConfigHZMCAN
	Inherits HwParameters.BasicForm
	
	''' <summary>
	''' Builds every control array before any initialisation step runs. Everything is inside one
	''' Try, so any exception stops the rest of the load and is shown in a message box.
	''' </summary>
	Private Sub frmConfigHZMCAN_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			
			Dim i As Short
			Cursor.Current = Cursors.WaitCursor
			
			Dim oChkHZMCANActiv As CheckBox = Nothing
			' Each probing loop counts from 0 and stops at the first missing name, so suffixes
			' must be contiguous. With _chkHZMCANActiv_0, _1 and _3, only 0 and 1 are registered.
			' If a control exists under the name but has another type, CType throws, and the Catch
			' aborts the whole load.
			i = 0
			Do 
				oChkHZMCANActiv = CType(GetControlByName("_chkHZMCANActiv_" & i, Me), CheckBox)
				If Not IsNothing(oChkHZMCANActiv) Then
					Me.chkHZMCANActiv.SetIndex(oChkHZMCANActiv, i)
					AddHandler oChkHZMCANActiv.CheckedChanged, AddressOf chkHZMCANActiv_CheckStateChanged
					' Only this array also gets a Resize handler; the other checkbox arrays get
					' only CheckedChanged.
					AddHandler oChkHZMCANActiv.Resize, AddressOf Me.chkHZMCANActiv_Resize
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oChkPEOutOn As CheckBox = Nothing
			i = 0
			Do 
				oChkPEOutOn = CType(GetControlByName("_chkPEOutOn_" & i, Me), CheckBox)
				If Not IsNothing(oChkPEOutOn) Then
					Me.chkPEOutOn.SetIndex(oChkPEOutOn, i)
					AddHandler oChkPEOutOn.CheckedChanged, AddressOf chkPEOutOn_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oChkAnwenden As CheckBox = Nothing
			i = 0
			Do 
				oChkAnwenden = CType(GetControlByName("_chkAnwenden_" & i, Me), CheckBox)
				If Not IsNothing(oChkAnwenden) Then
					Me.chkAnwenden.SetIndex(oChkAnwenden, i)
					AddHandler oChkAnwenden.CheckedChanged, AddressOf chkAnwenden_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oChkSenden As CheckBox = Nothing
			i = 0
			Do 
				oChkSenden = CType(GetControlByName("_chkSenden_" & i, Me), CheckBox)
				If Not IsNothing(oChkSenden) Then
					Me.chkSenden.SetIndex(oChkSenden, i)
					AddHandler oChkSenden.CheckedChanged, AddressOf chkSenden_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oChkEmpfangen As CheckBox = Nothing
			i = 0
			Do 
				oChkEmpfangen = CType(GetControlByName("_chkEmpfangen_" & i, Me), CheckBox)
				If Not IsNothing(oChkEmpfangen) Then
					Me.chkEmpfangen.SetIndex(oChkEmpfangen, i)
					AddHandler oChkEmpfangen.CheckedChanged, AddressOf chkEmpfangen_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oChkSendenSensors As CheckBox = Nothing
			i = 0
			Do 
				oChkSendenSensors = CType(GetControlByName("_chkSendenSensors_" & i, Me), CheckBox)
				If Not IsNothing(oChkSendenSensors) Then
					Me.chkSendenSensors.SetIndex(oChkSendenSensors, i)
					AddHandler oChkSendenSensors.CheckedChanged, AddressOf chkSendenSensors_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			' The group boxes are only registered for indexed access; no events are attached to
			' them.
			Dim oFraAllValue As GroupBox = Nothing
			i = 0
			Do 
				oFraAllValue = CType(GetControlByName("_fraAllvalue_" & i, Me), GroupBox)
				If Not IsNothing(oFraAllValue) Then
					Me.fraAllValue.SetIndex(oFraAllValue, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oFraAllValueSensors As GroupBox = Nothing
			i = 0
			Do 
				oFraAllValueSensors = CType(GetControlByName("_fraAllValueSensors_" & i, Me), GroupBox)
				If Not IsNothing(oFraAllValueSensors) Then
					Me.fraAllValueSensors.SetIndex(oFraAllValueSensors, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oFraEmpfangen As GroupBox = Nothing
			i = 0
			Do 
				oFraEmpfangen = CType(GetControlByName("_fraEmpfangen_" & i, Me), GroupBox)
				If Not IsNothing(oFraEmpfangen) Then
					Me.fraEmpfangen.SetIndex(oFraEmpfangen, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oFraEmpfangenSensors As GroupBox = Nothing
			i = 0
			Do 
				oFraEmpfangenSensors = CType(GetControlByName("_fraEmpfangenSensors_" & i, Me), GroupBox)
				If Not IsNothing(oFraEmpfangenSensors) Then
					Me.fraEmpfangenSensors.SetIndex(oFraEmpfangenSensors, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oCmbKnotenTypSensors As ComboBox = Nothing
			i = 0
			Do 
				oCmbKnotenTypSensors = CType(GetControlByName("_cmbKnotenTypSensors_" & i, Me), ComboBox)
				If Not IsNothing(oCmbKnotenTypSensors) Then
					Me.cmbKnotenTypSensors.SetIndex(oCmbKnotenTypSensors, i)
					AddHandler oCmbKnotenTypSensors.SelectedIndexChanged, AddressOf cmbKnotenTypSensors_SelectedIndexChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oCmbKnotenTyp As ComboBox = Nothing
			i = 0
			Do 
				oCmbKnotenTyp = CType(GetControlByName("_cmbKnotenTyp_" & i, Me), ComboBox)
				If Not IsNothing(oCmbKnotenTyp) Then
					Me.cmbKnotenTyp.SetIndex(oCmbKnotenTyp, i)
					AddHandler oCmbKnotenTyp.SelectedIndexChanged, AddressOf cmbKnotenTyp_SelectedIndexChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			' The _lblColor_ controls are looked up as Buttons, so a Label with that name would
			' throw here. They are registered without a handler.
			Dim oLblColor As Button = Nothing
			i = 0
			Do 
				oLblColor = CType(GetControlByName("_lblColor_" & i, Me), Button)
				If Not IsNothing(oLblColor) Then
					Me.lblColor.SetIndex(oLblColor, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblReset As Label = Nothing
			i = 0
			Do 
				oLblReset = CType(GetControlByName("_lblReset_" & i, Me), Label)
				If Not IsNothing(oLblReset) Then
					Me.lblReset.SetIndex(oLblReset, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblSegment As Label = Nothing
			i = 0
			Do 
				oLblSegment = CType(GetControlByName("_lblSegment_" & i, Me), Label)
				If Not IsNothing(oLblSegment) Then
					Me.lblSegment.SetIndex(oLblSegment, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblSegmentUnit As Label = Nothing
			i = 0
			Do 
				oLblSegmentUnit = CType(GetControlByName("_lblSegmentUnit_" & i, Me), Label)
				If Not IsNothing(oLblSegmentUnit) Then
					Me.lblSegmentUnit.SetIndex(oLblSegmentUnit, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblSendRate As Label = Nothing
			i = 0
			Do 
				oLblSendRate = CType(GetControlByName("_lblSendRate_" & i, Me), Label)
				If Not IsNothing(oLblSendRate) Then
					Me.lblSendRate.SetIndex(oLblSendRate, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblSendRateUnit As Label = Nothing
			i = 0
			Do 
				oLblSendRateUnit = CType(GetControlByName("_lblSendRateUnit_" & i, Me), Label)
				If Not IsNothing(oLblSendRateUnit) Then
					Me.lblSendRateUnit.SetIndex(oLblSendRateUnit, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblTyp As Label = Nothing
			i = 0
			Do 
				oLblTyp = CType(GetControlByName("_lblTyp_" & i, Me), Label)
				If Not IsNothing(oLblTyp) Then
					Me.lblTyp.SetIndex(oLblTyp, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblKnotennummer As Label = Nothing
			i = 0
			Do 
				oLblKnotennummer = CType(GetControlByName("_lblKnotennummer_" & i, Me), Label)
				If Not IsNothing(oLblKnotennummer) Then
					Me.lblKnotennummer.SetIndex(oLblKnotennummer, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblNummer As Label = Nothing
			i = 0
			Do 
				oLblNummer = CType(GetControlByName("_lblNummer_" & i, Me), Label)
				If Not IsNothing(oLblNummer) Then
					Me.lblNummer.SetIndex(oLblNummer, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblTypSensors As Label = Nothing
			i = 0
			Do 
				oLblTypSensors = CType(GetControlByName("_lblTypSensors_" & i, Me), Label)
				If Not IsNothing(oLblTypSensors) Then
					Me.lblTypSensors.SetIndex(oLblTypSensors, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblKnotennummerSensors As Label = Nothing
			i = 0
			Do 
				oLblKnotennummerSensors = CType(GetControlByName("_lblKnotennummerSensors_" & i, Me), Label)
				If Not IsNothing(oLblKnotennummerSensors) Then
					Me.lblKnotennummerSensors.SetIndex(oLblKnotennummerSensors, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oLblNummerSensors As Label = Nothing
			i = 0
			Do 
				oLblNummerSensors = CType(GetControlByName("_lblNummerSensors_" & i, Me), Label)
				If Not IsNothing(oLblNummerSensors) Then
					Me.lblNummerSensors.SetIndex(oLblNummerSensors, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oCmdSensor As Button = Nothing
			i = 0
			Do 
				oCmdSensor = CType(GetControlByName("_cmdSensor_" & i, Me), Button)
				If Not IsNothing(oCmdSensor) Then
					Me.cmdSensor.SetIndex(oCmdSensor, i)
					AddHandler oCmdSensor.Click, AddressOf cmdSensor_Click
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oCmdSwitch As Button = Nothing
			i = 0
			Do 
				oCmdSwitch = CType(GetControlByName("_cmdSwitch_" & i, Me), Button)
				If Not IsNothing(oCmdSwitch) Then
					Me.cmdSwitch.SetIndex(oCmdSwitch, i)
					AddHandler oCmdSwitch.Click, AddressOf cmdSwitch_Click
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oOptSegmentOrBaudrate As RadioButton = Nothing
			i = 0
			Do 
				oOptSegmentOrBaudrate = CType(GetControlByName("_optSegmentOrBaudrate_" & i, Me), RadioButton)
				If Not IsNothing(oOptSegmentOrBaudrate) Then
					Me.optSegmentOrBaudrate.SetIndex(oOptSegmentOrBaudrate, i)
					AddHandler oOptSegmentOrBaudrate.CheckedChanged, AddressOf optSegmentOrBaudrate_CheckedChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oOptHZMCANActiv As RadioButton = Nothing
			i = 0
			Do 
				oOptHZMCANActiv = CType(GetControlByName("_optHZMCANActiv_" & i, Me), RadioButton)
				If Not IsNothing(oOptHZMCANActiv) Then
					Me.optHZMCANActiv.SetIndex(oOptHZMCANActiv, i)
					AddHandler oOptHZMCANActiv.CheckedChanged, AddressOf optHZMCANActiv_CheckedChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			' Each configuration text box gets Enter, KeyPress, KeyDown and Leave handlers. The
			' two node-number arrays below are wired the same way.
			Dim oTxtHZMCANConfig As TextBox = Nothing
			i = 0
			Do 
				oTxtHZMCANConfig = CType(GetControlByName("_txtHZMCANConfig_" & i, Me), TextBox)
				If Not IsNothing(oTxtHZMCANConfig) Then
					Me.txtHZMCANConfig.SetIndex(oTxtHZMCANConfig, i)
					AddHandler oTxtHZMCANConfig.Enter, AddressOf txtHZMCANConfig_Enter
					AddHandler oTxtHZMCANConfig.KeyPress, AddressOf txtHZMCANConfig_KeyPress
					AddHandler oTxtHZMCANConfig.KeyDown, AddressOf txtHZMCANConfig_KeyDown
					AddHandler oTxtHZMCANConfig.Leave, AddressOf txtHZMCANConfig_Leave
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oTxtKnotenNummerSensors As TextBox = Nothing
			i = 0
			Do 
				oTxtKnotenNummerSensors = CType(GetControlByName("_txtKnotenNummerSensors_" & i, Me), TextBox)
				If Not IsNothing(oTxtKnotenNummerSensors) Then
					Me.txtKnotenNummerSensors.SetIndex(oTxtKnotenNummerSensors, i)
					AddHandler oTxtKnotenNummerSensors.Enter, AddressOf txtKnotenNummerSensors_Enter
					AddHandler oTxtKnotenNummerSensors.KeyPress, AddressOf txtKnotenNummerSensors_KeyPress
					AddHandler oTxtKnotenNummerSensors.KeyDown, AddressOf txtKnotenNummerSensors_KeyDown
					AddHandler oTxtKnotenNummerSensors.Leave, AddressOf txtKnotenNummerSensors_Leave
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim oTxtKnotenNummer As TextBox = Nothing
			i = 0
			Do 
				oTxtKnotenNummer = CType(GetControlByName("_txtKnotenNummer_" & i, Me), TextBox)
				If Not IsNothing(oTxtKnotenNummer) Then
					Me.txtKnotenNummer.SetIndex(oTxtKnotenNummer, i)
					AddHandler oTxtKnotenNummer.Enter, AddressOf txtKnotenNummer_Enter
					AddHandler oTxtKnotenNummer.KeyPress, AddressOf txtKnotenNummer_KeyPress
					AddHandler oTxtKnotenNummer.KeyDown, AddressOf txtKnotenNummer_KeyDown
					AddHandler oTxtKnotenNummer.Leave, AddressOf txtKnotenNummer_Leave
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			Me.Tag = kNORROLIXCanConfig
			
			' bInit stays True for the rest of the load and is reset near its end. If an exception
			' is caught first, it is left True.
			bInit = True
			
			' ReDim without Preserve discards earlier contents and leaves three empty elements,
			' indices 0 to 2.
			ReDim sStartConfigErr(2)
			
			' The set number obtained here is the one FormClosed hands to Kommunikation.ClearSet.
			wHZMCANSet = Kommunikation.GetNewSetNumber()
			InitTypeList(sevPETypeList)
			InitTypeList(sevACTypeList)
			
			InitNetList()
			
			InitErrList()
			
			' FormClosing runs the configuration error check only when this result is True.
			bInitHZMCAN = InitHZMCAN()
			
			' When the node number comes from switches, text box 6 is disabled and the
			' set-node-number button is shown instead.
			If sInOutChannel.bNORROLIXCanNodeNoBySwitches = True Then
				txtHZMCANConfig(6).Enabled = False
				cmdSetNodeNumber.Visible = True
			End If
			
			' The key "NORROLIXCanConfig" must match the one used by IniSavePos in FormClosed.
			Files.IniLoadPos(Me, "NORROLIXCanConfig")
			
			SetLanguageText()
			
			' Joins three parts with underscores. A system name "X", hardware type 3 and software
			' version "V1" give "X_3_V1".
			sMySystemName = sProperties.sSystemName & "_" & CStr(sVersion.lHardwareTyp) & "_" & sProperties.sSoftwareVersionName
			
			' The ALL tabs are filled only when parameter 15 is above zero and the module is not
			' the PE type. VB's And evaluates both operands here.
			If (lHZMCANComActivParam(15) > 0) And (sProperties.eNORROLIXCanModule <> eNORROLIXCanModuleType.ePEType) Then
				InitALLTab()
				InitALLTabSensors()
			End If
			
			' Status change call with the parameter-access reason, made after the lists and
			' configuration are initialised.
			ConnectionStatusChange(eCommStatus.eParamAccessChange, 0, False)
			
			' With no recorded tab errors the first tab is selected. With a CMError, the tab at
			' index 8 is selected and a message is shown. Any other error kind selects nothing
			' here. The error list is cleared in every non-empty case, before SetErrors runs.
			If TabsWithError.Count = 0 Then
				tabHZMCAN.TabPages.Item(0).Select()
			Else
				If TabsWithError.Contains(TabsWithErrors.CMError) Then
					tabHZMCAN.SelectedIndex = 8
					Call NORROLIXMsgBox(sLanguage(2011), 48 Or 0, Me.Text,-1)
				End If
				TabsWithError.Clear()
			End If
			
			SetErrors()
			
			MainLoop()
			
			
			' The export button is visible only while bNORROLIXDevelopment is True.
			cmdExport.Visible = bNORROLIXDevelopment
			
			bNORROLIXCanActive = True
			
			bInit = False
			
			Cursor.Current = Cursors.Default
			
			bFormIsLoaded = True
			
		Catch ex As Exception
			' When this path runs, bNORROLIXCanActive, bFormIsLoaded and the bInit reset are all
			' skipped.
			MsgBox(ex.ToString)
		End Try
		
	End Sub
	
	''' <summary>
	''' All key presses reaching the form are passed to the shared handler together with the form
	''' itself.
	''' </summary>
	Private Sub frmConfigHZMCAN_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		GlobalKeyHandler(eventArgs, Me)
	End Sub
	
	''' <summary>
	''' Cancel is reset first, so only a failed check made after a successful InitHZMCAN can keep
	''' the form open. The Finally copies the outcome into bCloseCanceling even if HZMCANConfigErr
	''' throws, though that exception still propagates.
	''' </summary>
	Private Sub frmConfigHZMCAN_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			
			eventArgs.Cancel = False
			
			
			If bInitHZMCAN Then
				If HZMCANConfigErr() Then
					eventArgs.Cancel = True
				End If
			End If
			
		Finally
			bCloseCanceling = eventArgs.Cancel
		End Try
	End Sub
	
	''' <summary>
	''' Releases the communication set taken during load, clears the active flag and stores the form
	''' position.
	''' </summary>
	Private Sub frmConfigHZMCAN_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Kommunikation.ClearSet(CShort(wHZMCANSet), True)
		
		bNORROLIXCanActive = False
		Files.IniSavePos(Me, "NORROLIXCanConfig")
	End Sub
	
	''' <summary>
	''' A value of 1 enables the segment labels, text boxes and units and disables the baud rate
	''' controls. Any other value, including 0, does the reverse.
	''' </summary>
	Private Sub SetSegmentOrBaud(ByVal wSegmentOrBaud As Short)
		
		Dim wIndex As Short
		
		If wSegmentOrBaud = 1 Then
			' The loop bound comes from lblSegment, so txtHZMCANConfig and lblSegmentUnit need at
			' least as many elements. If lblSegment has more than six entries, this branch
			' re-enables the text box 6 that Load disabled for switch-set node numbers.
			For wIndex = 0 To lblSegment.Count - 1
				lblSegment(wIndex).Enabled = True
				txtHZMCANConfig(wIndex).Enabled = True
				lblSegmentUnit(wIndex).Enabled = True
			Next 
			
			cmbBaudrate.Enabled = False
			lblBaudrate.Enabled = False
		Else
			
			For wIndex = 0 To lblSegment.Count - 1
				lblSegment(wIndex).Enabled = False
				txtHZMCANConfig(wIndex).Enabled = False
				lblSegmentUnit(wIndex).Enabled = False
			Next 
			
			cmbBaudrate.Enabled = True
			lblBaudrate.Enabled = True
		End If
	End Sub
	
	Private Sub sevACTypeList_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sevACTypeList.LostFocus
		'select nothing by active the flexgrid
		Me.sevACTypeList.Enabled = False
		Me.sevACTypeList.Enabled = True
	End Sub
	
	Private Sub sevErrList_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sevErrList.LostFocus
		'select nothing by active the flexgrid
		Me.sevErrList.Enabled = False
		Me.sevErrList.Enabled = True
	End Sub
	
	Private Sub sevNetList_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sevNetList.LostFocus
		'select nothing by active the flexgrid
		Me.sevNetList.Enabled = False
		Me.sevNetList.Enabled = True
	End Sub
	
	''' <summary>
	''' A click maps the grid cell to a PE type action. The checked toolbar button names the current
	''' module, with spaces removed; if several are checked, the last one wins. If none is checked,
	''' the name stays empty and no column matches it.
	''' </summary>
	Private Sub sevPETypeList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sevPETypeList.MouseClick
		
		Dim i As Short
		Dim sNORROLIXCanModule As String = ""
		With sevPETypeList
			Dim column As Integer = .HitTest(e.X, e.Y).Column
			Dim row As Integer = .HitTest(e.X, e.Y).Row
			For Each tsb As ToolStripButton In tsPEModule.Items
				If tsb.Checked = True Then
					sNORROLIXCanModule = tsb.Text.Replace(" ", "")
				End If
			Next
			' Only left clicks on data rows act. Row 0 is excluded, and so are clicks outside the
			' cells, where HitTest reports a negative row.
			If e.Button = Windows.Forms.MouseButtons.Left And row > 0 Then
				If InStr(1, .Cols(column).Name, "PE") > 0 Then
					' Example: with the button "PE 2" checked, a click in column "PE2" picks the
					' combo entry whose lItemdata equals the row's UserData, and a click in "PE1"
					' calls SetPEType instead. If no combo entry matches, the combo selection is
					' left unchanged.
					If sNORROLIXCanModule = .Cols(column).Name Then
						For i = 0 To cmbPEType.Items.Count - 1
							' sCmbSelected is a form-level field, so after the loop it holds the
							' last item examined.
							sCmbSelected = cmbPEType.Items(i)
							If sCmbSelected.lItemdata = .Rows(row).UserData Then
								cmbPEType.SelectedIndex = i
								Exit For
							End If
						Next
					Else
						' The cell's user data supplies the PE type value, and the row's user data
						' identifies the entry it applies to.
						Dim wPEType As Short = .GetUserData(row, column)
						SetPEType(wPEType, .Rows(row).UserData)
					End If
				End If
			End If
		End With
	End Sub
	
	''' <summary>
	''' Same logic as the PE grid click, but for columns whose names contain "AC", using the AC
	''' toolbar, combo and SetACType.
	''' </summary>
	Private Sub sevACTypeList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sevACTypeList.MouseClick
		
		Dim i As Short
		Dim sNORROLIXCanModule As String = ""
		With sevACTypeList
			Dim column As Integer = .HitTest(e.X, e.Y).Column
			Dim row As Integer = .HitTest(e.X, e.Y).Row
			For Each tsb As ToolStripButton In tsACModule.Items
				If tsb.Checked = True Then
					sNORROLIXCanModule = tsb.Text.Replace(" ", "")
				End If
			Next
			If e.Button = Windows.Forms.MouseButtons.Left And row > 0 Then
				If InStr(1, .Cols(column).Name, "AC") > 0 Then
					' The module name must equal the column name exactly. A column name that only
					' contains "AC" goes to SetACType instead.
					If sNORROLIXCanModule = .Cols(column).Name Then
						For i = 0 To cmbACType.Items.Count - 1
							sCmbSelected = cmbACType.Items(i)
							If sCmbSelected.lItemdata = .Rows(row).UserData Then
								cmbACType.SelectedIndex = i
								Exit For
							End If
						Next
					Else
						Dim wACType As Short = .GetUserData(row, column)
						SetACType(wACType, .Rows(row).UserData)
					End If
				End If
			End If
		End With
	End Sub
	
	Private Sub sevPETypeList_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sevPETypeList.LostFocus
		'select nothing by active the flexgrid
		Me.sevPETypeList.Enabled = False
		Me.sevPETypeList.Enabled = True
	End Sub
End Class
