Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports HwParameters


Partial Friend Class frmConfigHZMCAN
	Inherits HwParameters.BasicForm
	
	''' <summary>
	''' Each control array is rebuilt by looking up controls named "_&lt;prefix&gt;_&lt;n&gt;" from
	''' n = 0 upward. Each array is registered with its index, and its event handlers are attached
	''' here rather than in the designer.
	''' </summary>
	Private Sub frmConfigHZMCAN_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			
			Dim i As Short
			Cursor.Current = Cursors.WaitCursor
			
			Dim obj As CheckBox = Nothing
			i = 0
			' Indices must run without gaps from 0. The first missing name ends the scan, so any
			' control after a gap is neither indexed nor wired to its handlers.
			Do 
				obj = CType(GetControlByName("_chkHZMCANActiv_" & i, Me), CheckBox)
				If Not IsNothing(obj) Then
					Me.chkHZMCANActiv.SetIndex(obj, i)
					AddHandler obj.CheckedChanged, AddressOf chkHZMCANActiv_CheckStateChanged
					AddHandler obj.Resize, AddressOf Me.chkHZMCANActiv_Resize
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj2_Renamed As CheckBox = Nothing
			i = 0
			Do 
				obj2_Renamed = CType(GetControlByName("_chkPEOutOn_" & i, Me), CheckBox)
				If Not IsNothing(obj2_Renamed) Then
					Me.chkPEOutOn.SetIndex(obj2_Renamed, i)
					AddHandler obj2_Renamed.CheckedChanged, AddressOf chkPEOutOn_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj3 As CheckBox = Nothing
			i = 0
			Do 
				obj3 = CType(GetControlByName("_chkAnwenden_" & i, Me), CheckBox)
				If Not IsNothing(obj3) Then
					Me.chkAnwenden.SetIndex(obj3, i)
					AddHandler obj3.CheckedChanged, AddressOf chkAnwenden_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj4 As CheckBox = Nothing
			i = 0
			Do 
				obj4 = CType(GetControlByName("_chkSenden_" & i, Me), CheckBox)
				If Not IsNothing(obj4) Then
					Me.chkSenden.SetIndex(obj4, i)
					AddHandler obj4.CheckedChanged, AddressOf chkSenden_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj5 As CheckBox = Nothing
			i = 0
			Do 
				obj5 = CType(GetControlByName("_chkEmpfangen_" & i, Me), CheckBox)
				If Not IsNothing(obj5) Then
					Me.chkEmpfangen.SetIndex(obj5, i)
					AddHandler obj5.CheckedChanged, AddressOf chkEmpfangen_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj6 As CheckBox = Nothing
			i = 0
			Do 
				obj6 = CType(GetControlByName("_chkSendenSensors_" & i, Me), CheckBox)
				If Not IsNothing(obj6) Then
					Me.chkSendenSensors.SetIndex(obj6, i)
					AddHandler obj6.CheckedChanged, AddressOf chkSendenSensors_CheckStateChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj7 As GroupBox = Nothing
			i = 0
			Do 
				obj7 = CType(GetControlByName("_fraAllvalue_" & i, Me), GroupBox)
				If Not IsNothing(obj7) Then
					Me.fraAllValue.SetIndex(obj7, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj8 As GroupBox = Nothing
			i = 0
			Do 
				obj8 = CType(GetControlByName("_fraAllValueSensors_" & i, Me), GroupBox)
				If Not IsNothing(obj8) Then
					Me.fraAllValueSensors.SetIndex(obj8, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj9 As GroupBox = Nothing
			i = 0
			Do 
				obj9 = CType(GetControlByName("_fraEmpfangen_" & i, Me), GroupBox)
				If Not IsNothing(obj9) Then
					Me.fraEmpfangen.SetIndex(obj9, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj10 As GroupBox = Nothing
			i = 0
			Do 
				obj10 = CType(GetControlByName("_fraEmpfangenSensors_" & i, Me), GroupBox)
				If Not IsNothing(obj10) Then
					Me.fraEmpfangenSensors.SetIndex(obj10, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj11 As ComboBox = Nothing
			i = 0
			Do 
				obj11 = CType(GetControlByName("_cmbKnotenTypSensors_" & i, Me), ComboBox)
				If Not IsNothing(obj11) Then
					Me.cmbKnotenTypSensors.SetIndex(obj11, i)
					AddHandler obj11.SelectedIndexChanged, AddressOf cmbKnotenTypSensors_SelectedIndexChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj12 As ComboBox = Nothing
			i = 0
			Do 
				obj12 = CType(GetControlByName("_cmbKnotenTyp_" & i, Me), ComboBox)
				If Not IsNothing(obj12) Then
					Me.cmbKnotenTyp.SetIndex(obj12, i)
					AddHandler obj12.SelectedIndexChanged, AddressOf cmbKnotenTyp_SelectedIndexChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj13 As Button = Nothing
			i = 0
			Do 
				obj13 = CType(GetControlByName("_lblColor_" & i, Me), Button)
				If Not IsNothing(obj13) Then
					Me.lblColor.SetIndex(obj13, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj14 As Label = Nothing
			i = 0
			Do 
				obj14 = CType(GetControlByName("_lblReset_" & i, Me), Label)
				If Not IsNothing(obj14) Then
					Me.lblReset.SetIndex(obj14, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj15 As Label = Nothing
			i = 0
			Do 
				obj15 = CType(GetControlByName("_lblSegment_" & i, Me), Label)
				If Not IsNothing(obj15) Then
					Me.lblSegment.SetIndex(obj15, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj16 As Label = Nothing
			i = 0
			Do 
				obj16 = CType(GetControlByName("_lblSegmentUnit_" & i, Me), Label)
				If Not IsNothing(obj16) Then
					Me.lblSegmentUnit.SetIndex(obj16, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj17 As Label = Nothing
			i = 0
			Do 
				obj17 = CType(GetControlByName("_lblSendRate_" & i, Me), Label)
				If Not IsNothing(obj17) Then
					Me.lblSendRate.SetIndex(obj17, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj18 As Label = Nothing
			i = 0
			Do 
				obj18 = CType(GetControlByName("_lblSendRateUnit_" & i, Me), Label)
				If Not IsNothing(obj18) Then
					Me.lblSendRateUnit.SetIndex(obj18, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj19 As Label = Nothing
			i = 0
			Do 
				obj19 = CType(GetControlByName("_lblTyp_" & i, Me), Label)
				If Not IsNothing(obj19) Then
					Me.lblTyp.SetIndex(obj19, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj20 As Label = Nothing
			i = 0
			Do 
				obj20 = CType(GetControlByName("_lblKnotennummer_" & i, Me), Label)
				If Not IsNothing(obj20) Then
					Me.lblKnotennummer.SetIndex(obj20, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj21 As Label = Nothing
			i = 0
			Do 
				obj21 = CType(GetControlByName("_lblNummer_" & i, Me), Label)
				If Not IsNothing(obj21) Then
					Me.lblNummer.SetIndex(obj21, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj22 As Label = Nothing
			i = 0
			Do 
				obj22 = CType(GetControlByName("_lblTypSensors_" & i, Me), Label)
				If Not IsNothing(obj22) Then
					Me.lblTypSensors.SetIndex(obj22, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj23 As Label = Nothing
			i = 0
			Do 
				obj23 = CType(GetControlByName("_lblKnotennummerSensors_" & i, Me), Label)
				If Not IsNothing(obj23) Then
					Me.lblKnotennummerSensors.SetIndex(obj23, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj24 As Label = Nothing
			i = 0
			Do 
				obj24 = CType(GetControlByName("_lblNummerSensors_" & i, Me), Label)
				If Not IsNothing(obj24) Then
					Me.lblNummerSensors.SetIndex(obj24, i)
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj25 As Button = Nothing
			i = 0
			Do 
				obj25 = CType(GetControlByName("_cmdSensor_" & i, Me), Button)
				If Not IsNothing(obj25) Then
					Me.cmdSensor.SetIndex(obj25, i)
					AddHandler obj25.Click, AddressOf cmdSensor_Click
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj26 As Button = Nothing
			i = 0
			Do 
				obj26 = CType(GetControlByName("_cmdSwitch_" & i, Me), Button)
				If Not IsNothing(obj26) Then
					Me.cmdSwitch.SetIndex(obj26, i)
					AddHandler obj26.Click, AddressOf cmdSwitch_Click
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj27 As RadioButton = Nothing
			i = 0
			Do 
				obj27 = CType(GetControlByName("_optSegmentOrBaudrate_" & i, Me), RadioButton)
				If Not IsNothing(obj27) Then
					Me.optSegmentOrBaudrate.SetIndex(obj27, i)
					AddHandler obj27.CheckedChanged, AddressOf optSegmentOrBaudrate_CheckedChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj28 As RadioButton = Nothing
			i = 0
			Do 
				obj28 = CType(GetControlByName("_optHZMCANActiv_" & i, Me), RadioButton)
				If Not IsNothing(obj28) Then
					Me.optHZMCANActiv.SetIndex(obj28, i)
					AddHandler obj28.CheckedChanged, AddressOf optHZMCANActiv_CheckedChanged
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj29 As TextBox = Nothing
			i = 0
			Do 
				obj29 = CType(GetControlByName("_txtHZMCANConfig_" & i, Me), TextBox)
				If Not IsNothing(obj29) Then
					Me.txtHZMCANConfig.SetIndex(obj29, i)
					AddHandler obj29.Enter, AddressOf txtHZMCANConfig_Enter
					AddHandler obj29.KeyPress, AddressOf txtHZMCANConfig_KeyPress
					AddHandler obj29.KeyDown, AddressOf txtHZMCANConfig_KeyDown
					AddHandler obj29.Leave, AddressOf txtHZMCANConfig_Leave
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj30 As TextBox = Nothing
			i = 0
			Do 
				obj30 = CType(GetControlByName("_txtKnotenNummerSensors_" & i, Me), TextBox)
				If Not IsNothing(obj30) Then
					Me.txtKnotenNummerSensors.SetIndex(obj30, i)
					AddHandler obj30.Enter, AddressOf txtKnotenNummerSensors_Enter
					AddHandler obj30.KeyPress, AddressOf txtKnotenNummerSensors_KeyPress
					AddHandler obj30.KeyDown, AddressOf txtKnotenNummerSensors_KeyDown
					AddHandler obj30.Leave, AddressOf txtKnotenNummerSensors_Leave
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			
			Dim obj31 As TextBox = Nothing
			i = 0
			Do 
				obj31 = CType(GetControlByName("_txtKnotenNummer_" & i, Me), TextBox)
				If Not IsNothing(obj31) Then
					Me.txtKnotenNummer.SetIndex(obj31, i)
					AddHandler obj31.Enter, AddressOf txtKnotenNummer_Enter
					AddHandler obj31.KeyPress, AddressOf txtKnotenNummer_KeyPress
					AddHandler obj31.KeyDown, AddressOf txtKnotenNummer_KeyDown
					AddHandler obj31.Leave, AddressOf txtKnotenNummer_Leave
					i = CShort(i + 1)
				Else
					Exit Do
				End If
			Loop
			
			Me.Tag = CShort(37)
			
			' bInit stays True for the rest of loading and is reset only at the end of this Try.
			' An exception jumps to the Catch, which leaves bInit, the wait cursor and
			' bFormIsLoaded as they are.
			bInit = True
			
			' This gives three elements, indices 0 to 2, and discards whatever the array held
			' before.
			ReDim sStartConfigErr(2)
			
			' The set obtained here is released in FormClosed through the same wHZMCANSet.
			wHZMCANSet = Kommunikation.GetNewSetNumber()
			InitTypeList(sevPETypeList)
			InitTypeList(sevACTypeList)
			
			InitNetList()
			
			InitErrList()
			
			' The result decides whether FormClosing runs the configuration check. If
			' initialisation fails, the window can always be closed.
			bInitHZMCAN = InitHZMCAN()
			
			' When the node number comes from the hardware switches, txtHZMCANConfig(6) is locked
			' and the separate set-node-number button is offered instead.
			If sInOutChannel.bNORROLIXCanNodeNoBySwitches = True Then
				txtHZMCANConfig(6).Enabled = False
				cmdSetNodeNumber.Visible = True
			End If
			
			' The key "NORROLIXCanConfig" must match the one used by IniSavePos in FormClosed.
			Files.IniLoadPos(Me, "NORROLIXCanConfig")
			
			SetLanguageText()
			
			sMySystemName = sProperties.sSystemName & "_" & CStr(sVersion.lHardwareTyp) & "_" & sProperties.sSoftwareVersionName
			
			' The ALL tabs are filled only when lHZMCANComActivParam(15) is positive and the
			' module is not of PE type.
			If (lHZMCANComActivParam(15) > 0) And (sProperties.eNORROLIXCanModule <> eNORROLIXCanModuleType.ePEType) Then
				InitALLTab()
				InitALLTabSensors()
			End If
			
			ConnectionStatusChange(eCommStatus.eParamAccessChange, 0, False)
			
			' TabsWithError is emptied in both branches, so it only affects the tab chosen during
			' this load. A CMError selects tab index 8 and shows a warning.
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
			
			
			' The export button is visible only in development mode.
			cmdExport.Visible = CBool(bNORROLIXDevelopment)
			
			' This is cleared again in FormClosed, so it is True only while this window is open
			' after a successful load.
			bNORROLIXCanActive = True
			
			bInit = False
			
			Cursor.Current = Cursors.Default
			
			bFormIsLoaded = True
			
		Catch ex As Exception
			' Any exception during loading only shows the message. The form stays open with
			' whatever was initialised up to that point.
			MsgBox(ex.ToString)
		End Try
		
	End Sub
	
	Private Sub frmConfigHZMCAN_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		GlobalKeyHandler(eventArgs, Me)
	End Sub
	
	Private Sub frmConfigHZMCAN_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			
			' Cancel is set only when initialisation succeeded and HZMCANConfigErr reports an
			' error. Otherwise closing always goes ahead.
			eventArgs.Cancel = False
			
			
			If bInitHZMCAN Then
				If HZMCANConfigErr() Then
					eventArgs.Cancel = True
				End If
			End If
			
		Finally
			' This runs in Finally, so bCloseCanceling records the outcome even if HZMCANConfigErr
			' throws. The exception still propagates.
			bCloseCanceling = eventArgs.Cancel
		End Try
	End Sub
	
	Private Sub frmConfigHZMCAN_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' FormClosed is reached only when the close was not cancelled, so the set stays allocated
		' while the user corrects errors.
		Kommunikation.ClearSet(CShort(wHZMCANSet), True)
		
		bNORROLIXCanActive = False
		Files.IniSavePos(Me, "NORROLIXCanConfig")
	End Sub
	
	''' <summary>
	''' A value of 1 enables the bit segment fields and disables the baud rate. Any other value does
	''' the reverse.
	''' </summary>
	Private Sub SetSegmentOrBaud(ByVal wSegmentOrBaud As Short)
		
		Dim wIndex As Short
		
		If wSegmentOrBaud = 1 Then
			' The loop runs over lblSegment.Count, and the same index is used for txtHZMCANConfig
			' and lblSegmentUnit. Those arrays need at least as many elements as lblSegment.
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
	''' A left click on a data row of a column whose name contains "PE" has one of two effects. If
	''' the column is the checked module, the matching type is selected in cmbPEType. Otherwise the
	''' cell's type is applied through SetPEType.
	''' </summary>
	Private Sub sevPETypeList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sevPETypeList.MouseClick
		
		Dim i As Short
		Dim sNORROLIXCanModule As String = ""
		With sevPETypeList
			Dim column As Integer = .HitTest(e.X, e.Y).Column
			Dim row As Integer = .HitTest(e.X, e.Y).Row
			' If several buttons are checked, the last one wins. If none is checked, the name
			' stays empty and can never equal a "PE" column name, so every click takes the
			' SetPEType branch.
			For Each obj As ToolStripButton In tsPEModule.Items
				If obj.Checked = True Then
					sNORROLIXCanModule = obj.Text.Replace(" ", "")
				End If
			Next
			' Row 0 is the header. HitTest returns -1 outside the cells, so both are excluded by
			' row > 0.
			If e.Button = Windows.Forms.MouseButtons.Left And row > 0 Then
				If InStr(1, .Cols(column).Name, "PE") > 0 Then
					If sNORROLIXCanModule = .Cols(column).Name Then
						For i = 0 To cmbPEType.Items.Count - 1
							' sCmbSelected is overwritten for every item checked. If no item's
							' lItemdata matches the row's UserData, the combo selection stays
							' unchanged.
							sCmbSelected = cmbPEType.Items(i)
							If sCmbSelected.lItemdata = .Rows(row).UserData Then
								cmbPEType.SelectedIndex = i
								Exit For
							End If
						Next
					Else
						' The cell's UserData holds the type value, and the row's UserData holds
						' the key passed along with it.
						Dim wPEType As Short = .GetUserData(row, column)
						SetPEType(wPEType, .Rows(row).UserData)
					End If
				End If
			End If
		End With
	End Sub
	
	''' <summary>
	''' This mirrors the PE list for "AC" columns, using tsACModule, cmbACType and SetACType.
	''' </summary>
	Private Sub sevACTypeList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sevACTypeList.MouseClick
		
		Dim i As Short
		Dim sNORROLIXCanModule As String = ""
		With sevACTypeList
			Dim column As Integer = .HitTest(e.X, e.Y).Column
			Dim row As Integer = .HitTest(e.X, e.Y).Row
			' With no checked button, the name stays empty and every "AC" column click goes to
			' SetACType.
			For Each obj As ToolStripButton In tsACModule.Items
				If obj.Checked = True Then
					sNORROLIXCanModule = obj.Text.Replace(" ", "")
				End If
			Next
			If e.Button = Windows.Forms.MouseButtons.Left And row > 0 Then
				If InStr(1, .Cols(column).Name, "AC") > 0 Then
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
