' Lets the user view and edit the configuration of each sensor in a table of sensors. Load finds
' the numbered controls by name, groups them into control arrays, hooks up their handlers, builds
' the sensor grid and sets all captions. Option buttons, combo boxes and text boxes write their
' values with SetValue to the parameter numbers stored for the sensor at wSensorListIndex, then
' redraw the sensor or channel picture. The handlers share bFormIsLoaded and bInit. Load sets
' bInit first and sets bFormIsLoaded last, so events raised while the form is being built return
' without writing anything.
Partial Friend Class frmSensorConfig
	Inherits System.Windows.Forms.Form
#Region "ControlHandles"
	''' <summary>
	''' Each control group is collected by looking up "_name_0", "_name_1" and so on until a lookup
	''' returns Nothing. For example, if _lblFilterUnit_0 to _lblFilterUnit_2 exist, indices 0 to 2
	''' are registered and the loop stops at 3. A gap in the numbering therefore hides every control
	''' after it. A control of the wrong type makes CType throw, which ends in the Catch below.
	''' </summary>
	Private Sub frmSensorConfig_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Dim iLoop As Integer
			Dim oLblUnitCapt As Label
			Dim oLblChannel As Label
			Dim oLblSensorValueUnit As Label
			Dim olblSensorValueCapt As Label
			Dim olblSensorPercentCapt As Label
			Dim optError As RadioButton
			Dim optErrorHandl As RadioButton
			Dim optLinSensor As RadioButton
			Dim optRefLin As RadioButton
			Dim optTab As RadioButton
			Dim oFraTab As Panel
			' Subscribes AfterResetUnit to the AfterResetControlUnit event each time the form
			' loads.
			AddHandler AfterResetControlUnit, AddressOf AfterResetUnit
			Cursor.Current = Cursors.WaitCursor
			' While bInit is True, the option and combo box handlers return before calling
			' SetValue.
			bInit = True
			' The global reference to this form is set here and cleared again in FormClosed.
			gfrmSensorConfig = Me
			Tag = CShort(eHilfeArt.eSensorConfig) 'für Hilfe
			' ---- init Controlarrays
			' Einheiten
			iLoop = 0
			Do While True
				' GetControlByName gives Nothing when no control has the name, and that is what
				' ends the loop.
				oLblUnitCapt = CType(GetControlByName("_lblFilterUnit_" & iLoop, Me), Label)
				If Not IsNothing(oLblUnitCapt) Then
					lblFilterUnit.SetIndex(oLblUnitCapt, iLoop)
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Kanal
			iLoop = 0
			Do While True
				oLblChannel = CType(GetControlByName("_lblSensorChannel_" & iLoop, Me), Label)
				If Not IsNothing(oLblChannel) Then
					lblSensorChannel.SetIndex(oLblChannel, iLoop)
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Istwert Bezeichnungen
			iLoop = 0
			Do While True
				olblSensorValueCapt = CType(GetControlByName("_lblSensorValueCapt_" & iLoop, Me), Label)
				If Not IsNothing(olblSensorValueCapt) Then
					lblSensorValueCapt.SetIndex(olblSensorValueCapt, iLoop)
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Prozentbezeichnung
			iLoop = 0
			Do While True
				olblSensorPercentCapt = CType(GetControlByName("_lblSensorPercentCapt_" & iLoop, Me), Label)
				If Not IsNothing(olblSensorPercentCapt) Then
					lblSensorPercentCapt.SetIndex(olblSensorPercentCapt, iLoop)
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Istwert Einheiten
			iLoop = 0
			Do While True
				oLblSensorValueUnit = CType(GetControlByName("_lblSensorValueUnit_" & iLoop, Me), Label)
				If Not IsNothing(oLblSensorValueUnit) Then
					lblSensorValueUnit.SetIndex(oLblSensorValueUnit, iLoop)
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Error-limits
			iLoop = 0
			Do While True
				optError = CType(GetControlByName("_optErrorClear_" & iLoop, Me), RadioButton)
				If Not IsNothing(optError) Then
					optErrorClear.SetIndex(optError, iLoop)
					' The array elements are wired with AddHandler rather than a Handles clause,
					' so the shared handler works out which button fired through GetIndex on the
					' sender.
					AddHandler optError.CheckedChanged, AddressOf optErrorClear_CheckedChanged
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Error reaction
			iLoop = 0
			Do While True
				optErrorHandl = CType(GetControlByName("_optErrorReaction_" & iLoop, Me), RadioButton)
				If Not IsNothing(optErrorHandl) Then
					optErrorReaction.SetIndex(optErrorHandl, iLoop)
					AddHandler optErrorHandl.CheckedChanged, AddressOf optErrorReaction_CheckedChanged
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Karakteristiken
			iLoop = 0
			Do While True
				optLinSensor = CType(GetControlByName("_optSensorLin_" & iLoop, Me), RadioButton)
				If Not IsNothing(optLinSensor) Then
					optSensorLin.SetIndex(optLinSensor, iLoop)
					AddHandler optLinSensor.CheckedChanged, AddressOf optSensorLin_CheckedChanged
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Linear oder Ref Sensor
			iLoop = 0
			Do While True
				optRefLin = CType(GetControlByName("_optLinOrRef_" & iLoop, Me), RadioButton)
				If Not IsNothing(optRefLin) Then
					optLinOrRef.SetIndex(optRefLin, iLoop)
					AddHandler optRefLin.CheckedChanged, AddressOf optLinOrRef_CheckedChanged
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Einheiten
			iLoop = 0
			Do While True
				optTab = CType(GetControlByName("_optUnit_" & iLoop, Me), RadioButton)
				If Not IsNothing(optTab) Then
					optUnit.SetIndex(optTab, iLoop)
					iLoop += 1
				Else
					Exit Do
				End If
			Loop
			' Tabs
			iLoop = 0
			Do While True
				oFraTab = CType(GetControlByName("_fraTab_" & iLoop, Me), Panel)
				If Not IsNothing(oFraTab) Then
					fraTab.SetIndex(oFraTab, iLoop)
					iLoop += 1
				Else
					Exit Do
				End If
			Loop

			' Joins the system name, hardware type and software version name with underscores.
			sMySystemName = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName
			' ---- end init Controlarrays

			' Fenster positionieren
			IniLoadPos(Me, "SensorConfig")
			SetFormFont(Me, "")
			' The grid is configured before InitSensors runs. GetFilterFactor is read before
			' SetLanguageText, because the caption of the filter label depends on whether
			' fFilterFactor equals 1.
			InitSevList()
			fFilterFactor = GetFilterFactor()
			' Handlers index sInOutChannel.sSensorTab with wSensorListIndex, so it has to be a
			' valid entry before any of them runs.
			wSensorListIndex = 0
			InitSensors()
			tabSensorConfig.SelectedIndex = tpSensor.TabIndex
			' selektieren ist nicht genug, daher folgende Zeile zusätzlich
			flxSensors.Rows(2).Selected = True
			flxSensors.Rows(2).Selected = True
			ConnectionStatusChange(eCommStatus.eParamAccessChange, 0, False)
			SetLanguageText()
			Cursor.Current = Cursors.Default
			' bFormIsLoaded is set only after everything above has run, which keeps the option
			' handlers inert during setup.
			bSensorConfigActive = True
			bFormIsLoaded = True
		Catch ex As Exception
			' Any exception during load is shown with its full text. The steps after the failing
			' one are skipped, and bFormIsLoaded is not set here.
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
#End Region
#Region "ButtonHandles"
	''' <summary>
	''' Closing raises FormClosed, which saves the window position.
	''' </summary>
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Close()
	End Sub
#End Region
#Region "FormHandles"
	''' <summary>
	''' Every key pressed on the form goes to the shared GlobalKeyHandler together with this form.
	''' </summary>
	Private Sub frmSensorConfig_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		GlobalKeyHandler(eventArgs, Me)
	End Sub

	''' <summary>
	''' Clears the global reference and the active flag, then saves the position under the same
	''' "SensorConfig" key that Load reads it from.
	''' </summary>
	Private Sub frmSensorConfig_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) _
            Handles Me.FormClosed
		Try
			gfrmSensorConfig = Nothing
			bSensorConfigActive = False
			' Fenster positionieren
			IniSavePos(Me, "SensorConfig")
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
#End Region

#Region "Subs"
	''' <summary>
	''' Sets up the sensor grid with three visible columns and a hidden column 3 named "Index".
	''' ShowConfigErr looks up rows by sensor number in that column. Rows.Count = 2 leaves the one
	''' fixed header row plus one row. Numeric casts to C1 enums are used as they stand.
	''' </summary>
	Private Sub InitSevList()
		With flxSensors
			.BeginUpdate()
			' basic sizes
			.Cols.Count = 4
			.Cols.Fixed = 0
			.Rows.Fixed = 1
			.ScrollBars = ScrollBars.Both
			.Rows.Count = 2
			.Cols(3).Name = "Index"
			.Cols(3).Visible = False
			.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
			.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
			.ShowButtons = CType(3, C1.Win.C1FlexGrid.ShowButtonsEnum)
			.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.Free
			.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
			.AllowEditing = False
			.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always 'Highlight the active cell
			.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
			' disable dragging columns
			.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
			.ScrollOptions = CType(2, C1.Win.C1FlexGrid.ScrollFlags)
			.ExtendLastCol = True
			.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
			.Styles.EmptyArea.BackColor = .Styles.Normal.BackColor
			.Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
			.Styles.Editor.BackColor = System.Drawing.SystemColors.Window
			.Styles.Editor.ForeColor = System.Drawing.SystemColors.WindowText
			'Filter style for flex grid
			.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
			' The filter row is created only while flxFilter is Nothing, so calling this again
			' does not add a second filter row.
			If flxFilter Is Nothing Then
				flxFilter = New cFilterRow(flxSensors, -1, C1.Win.C1FlexGrid.SortFlags.None)
				flxFilter.Visible = True
			End If
			Dim oCol As C1.Win.C1FlexGrid.Column
			For Each oCol In .Cols
				' Filtering is allowed on every column, including the hidden Index column.
				oCol.AllowFiltering = CType(3, C1.Win.C1FlexGrid.AllowFiltering)
			Next
			.EndUpdate()
			.Refresh()
		End With
	End Sub

#Region "OptionClickHandles"
	''' <summary>
	''' Only the button that became checked acts, since CheckedChanged also fires for the one being
	''' unchecked. Button 0 (captioned Auto) writes 1 to the sensor's lErrorHold parameter. Button 1
	''' (captioned Hold) writes 0. The form's window handle is passed along to SetValue.
	''' </summary>
	Private Sub optErrorClear_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Value As Integer
		Dim Index As Short
		If Not bFormIsLoaded Then Exit Sub
		' Checked is read late-bound from the Object sender.
		If eventSender.Checked Then
			Index = optErrorClear.GetIndex(eventSender)
			With eventSender
				If bInit = True Then Exit Sub
				Value = sInOutChannel.sSensorTab(wSensorListIndex).lErrorHold
				If Index = 0 Then
					SetValue(Value, 1, Handle.ToInt32)
				Else
					SetValue(Value, 0, Handle.ToInt32)
				End If
			End With
		End If
	End Sub

	''' <summary>
	''' Button 0 (captioned substitute value) writes 0 to lSubstOrLast and button 1 (captioned error
	''' value) writes 1. Nothing is written before the form is loaded, while bInit is True, or for
	''' the button being unchecked.
	''' </summary>
	Private Sub optErrorReaction_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Value As Integer
		' The index is looked up before the load check, unlike in optErrorClear_CheckedChanged.
		Dim Index As Short = optErrorReaction.GetIndex(eventSender)
		If Not bFormIsLoaded Then Exit Sub
		If eventSender.Checked Then
			If bInit = True Then Exit Sub
			Value = sInOutChannel.sSensorTab(wSensorListIndex).lSubstOrLast
			If Index = 0 Then
				SetValue(Value, 0, Handle.ToInt32)
			Else
				SetValue(Value, 1, Handle.ToInt32)
			End If
		End If
	End Sub

	''' <summary>
	''' Switches whether the sensor uses a linear curve. Button 1 checked means active. One click
	''' raises CheckedChanged on both buttons, so comparing against the cached bSensorLinActiv makes
	''' only the first call write. Activating writes 1 to lSensorLinearAssign and deactivating
	''' writes 0.
	''' </summary>
	Private Sub optSensorLin_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim iSensorLinearNo As Int32
		Dim iLinearCurveNr As Int32
		Dim bNewSensorLinActiv As Boolean
		If Not bFormIsLoaded Then Exit Sub
		bNewSensorLinActiv = optSensorLin(1).Checked
		If bSensorLinActiv = bNewSensorLinActiv Then Exit Sub 'no Changed
		bSensorLinActiv = bNewSensorLinActiv
		' Linearkurve zuweisung
		' -----------------------------------------
		bInitSensorPic = True
		' The curve button is enabled only when the sensor's wLinearCurveNr refers to a curve that
		' CheckLinCurveExist confirms. bSensorLinear mirrors that button state.
		If bSensorLinActiv = True Then
			' Kurve zuweisung
			iSensorLinearNo = lSensorLinearAssign
			iLinearCurveNr = sInOutChannel.sSensorTab(wSensorListIndex).wLinearCurveNr
			SetValue(iSensorLinearNo, 1, Me.Handle.ToInt32)
			' Hat sie schon eine Kurve?
			If CheckLinCurveExist(CShort(iLinearCurveNr)) = True Then
				' Punkte aktivieren / deaktivieren
				cmdSensorLinCurve.Enabled = True
				bSensorLinear = True
			Else
				' Punkte aktivieren / deaktivieren
				cmdSensorLinCurve.Enabled = False
				bSensorLinear = False
			End If
		Else
			' Kurve zuweisung aufheben
			iSensorLinearNo = lSensorLinearAssign
			SetValue(iSensorLinearNo, 0, Me.Handle.ToInt32)
			' Punkte deaktivieren
			cmdSensorLinCurve.Enabled = False
			bSensorLinear = False
		End If
		SetSensorRange()
		' bInitSensorPic was set True above, so picSensor is hidden only if SetSensorRange has
		' cleared the flag in between.
		If bInitSensorPic = True Then
			picSensor.Visible = True
			PicSensor_Refresh()
		Else
			picSensor.Visible = False
		End If
	End Sub

	''' <summary>
	''' Button 0 checked assigns a curve to the channel, and otherwise the assignment is cleared by
	''' writing 0 to lChannelLinearAssign. As with the sensor option, the cached bLinOrRefActiv
	''' stops the second CheckedChanged of a click from writing again.
	''' </summary>
	Private Sub optLinOrRef_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim iChannelLinearNo As Int32
		Dim bNewLinOrRefActiv As Boolean
		If Not bFormIsLoaded Then Exit Sub
		bNewLinOrRefActiv = optLinOrRef(0).Checked
		If bLinOrRefActiv = bNewLinOrRefActiv Then Exit Sub 'no Changed
		bLinOrRefActiv = bNewLinOrRefActiv
		If bLinOrRefActiv = True Then
			' A last curve number of 0 is replaced by 1, so activating with no previous curve
			' writes 1 rather than the clearing value 0.
			If wLastLinCurve = 0 Then wLastLinCurve = 1
			' Kurve zuweisung
			' -----------------------------------------
			iChannelLinearNo = lChannelLinearAssign
			SetValue(iChannelLinearNo, wLastLinCurve, Me.Handle.ToInt32)
		Else
			' Kurve zuweisung aufheben
			' -----------------------------------------
			iChannelLinearNo = lChannelLinearAssign
			SetValue(iChannelLinearNo, 0, Me.Handle.ToInt32)
		End If
		ShowLinOrRef()
		PicSensorChannel_Refresh()
	End Sub
#End Region
#Region "TextHandles"
	''' <summary>
	''' Selects the whole content of a box when it gains focus.
	''' </summary>
	Private Sub txtBox_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
		 txtRefMin.Enter, txtRangeMin.Enter, txtRangeMax.Enter, txtRefMax.Enter, txtErrorMin.Enter, txtErrorMax.Enter,
		 txtFilterConst.Enter, txtFilterValue.Enter, txtLinearCurNo.Enter, txtSubstituteValue.Enter, txtTeethNumber.Enter
		Dim oTextBox As TextBox = CType(eventSender, TextBox)
		' SelectAll is deferred with BeginInvoke so it runs after the focus change has been fully
		' processed, which would otherwise reset the selection.
		BeginInvoke(New Action(Sub()
															 oTextBox.SelectAll()
														 End Sub))
	End Sub
	''' <summary>
	''' Leaving a box passes a synthetic Enter key to its KeyPress handler, so tabbing or clicking
	''' away commits the value just as Enter does.
	''' </summary>
	Private Sub txtRefMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefMin.Leave
		Call txtRefMin_KeyPress(Me.txtRefMin,
			New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub

	Private Sub txtRefMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefMax.Leave
		Call txtRefMax_KeyPress(Me.txtRefMax,
			New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub

	Private Sub txtErrorMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtErrorMin.Leave
		Call txtErrorMin_KeyPress(Me.txtErrorMin,
				 New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub

	Private Sub txtErrorMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtErrorMax.Leave
		Call txtErrorMax_KeyPress(Me.txtErrorMax,
				 New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub

	Private Sub txtFilterConst_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFilterConst.Leave
		Call txtFilterConst_KeyPress(Me.txtFilterConst,
				 New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub


	Private Sub txtFilterValue_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFilterValue.Leave
		Call txtFilterValue_KeyPress(Me.txtFilterValue,
				 New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub

	Private Sub txtTeethNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTeethNumber.Leave
		Call txtTeethNumber_KeyPress(Me.txtTeethNumber,
				 New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub


	Private Sub txtRangeMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRangeMin.Leave
		Call txtRangeMin_KeyPress(Me.txtRangeMin,
				 New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub

	Private Sub txtRangeMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRangeMax.Leave
		Call txtRangeMax_KeyPress(Me.txtRangeMax,
				 New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub

	Private Sub txtLinearCurNo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLinearCurNo.Leave
		Call txtLinearCurNo_KeyPress(Me.txtLinearCurNo,
				 New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub

	Private Sub txtSubstituteValue_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
		 txtSubstituteValue.Leave
		Call txtSubstituteValue_KeyPress(Me.txtSubstituteValue,
				 New System.Windows.Forms.KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Enter)))
	End Sub
#End Region
	''' <summary>
	''' Draws the two axes with arrowheads: a 20-pixel margin on the left and bottom, 10 pixels at
	''' the top and right, and arrowheads 7 pixels long and 3 pixels to each side. For a 200 by 100
	''' area, the y-axis runs from (20,10) to (20,80) and the x-axis from (20,80) to (190,80). The x
	''' arrowhead lines start at (183,77) and (183,83).
	''' </summary>
	Private Sub InitPic(ByVal gPic As Graphics, ByVal oDrawSize As Size)
		Dim pPenArrow As Pen

		pPenArrow = New Pen(Color.Black, 1.0F)
		' Achsen zeichnen
		gPic.DrawLine(pPenArrow, 20, 10, 20, oDrawSize.Height - 20)
		gPic.DrawLine(pPenArrow, 20, oDrawSize.Height - 20, oDrawSize.Width - 10, oDrawSize.Height - 20)

		' Pfeilspitzen zeichnen
		gPic.DrawLine(pPenArrow, 17, 17, 20, 10)
		gPic.DrawLine(pPenArrow, 23, 17, 20, 10)
		gPic.DrawLine(pPenArrow, oDrawSize.Width - 10 - 7, oDrawSize.Height - 20 - 3, oDrawSize.Width - 10, oDrawSize.Height - 20)
		gPic.DrawLine(pPenArrow, oDrawSize.Width - 10 - 7, oDrawSize.Height - 20 + 3, oDrawSize.Width - 10, oDrawSize.Height - 20)
		pPenArrow.Dispose()

	End Sub


	''' <summary>
	''' Checks each sensor index from 0 to wMaxSensorCount - 1 and colours the grid row that holds
	''' it.
	''' </summary>
	Private Sub ShowConfigErr()
		Dim iLine As Integer
		Dim iSensorIndex As Short

		For iSensorIndex = 0 To sInOutChannel.wMaxSensorCount - 1
			CheckSensorDoubleConf(iSensorIndex)
			' Finds the row whose hidden Index column (3) holds the sensor number, searching from
			' row 2.
			iLine = flxSensors.FindRow(iSensorIndex, 2, 3, False)
			' An error code above 0 counts as an error, except 128. With And, both comparisons are
			' always evaluated.
			If (sSensorConf(iSensorIndex).wErrCode > 0) And (sSensorConf(iSensorIndex).wErrCode <> 128) Then
				' rote Zeile
				If flxSensors.Rows(iLine).StyleNew.ForeColor.Equals(Color.Black) Then
					flxSensors.Rows(iLine).StyleNew.ForeColor = Color.Red
				End If
			Else
				' Auto
				If flxSensors.Rows(iLine).StyleNew.ForeColor.Equals(Color.Red) Then
					flxSensors.Rows(iLine).StyleNew.ForeColor = Color.Black
				End If
			End If
		Next iSensorIndex
	End Sub

	''' <summary>
	''' Returns True only when the channel number lies in the type's range shifted by its offset,
	''' and, for the types checked, IsChannelType confirms the channel. For example, minimum 1,
	''' maximum 8 and offset 100 accept channels 101 to 108. Zero and negative channel numbers are
	''' always rejected.
	''' </summary>
	Private Function ChannelNumConformToType(ByVal wChannelNum As Short, ByVal wTypNum As Short) As Boolean
		Dim bChannelType As Boolean

		bChannelType = False
		If (wChannelNum > 0) And (wChannelNum >= (sSensorTypes(wTypNum).wMinChannelNumber + sSensorTypes(wTypNum).wOffsetChannelNumber)) And (wChannelNum <= (sSensorTypes(wTypNum).wMaxChannelNumber + sSensorTypes(wTypNum).wOffsetChannelNumber)) Then
			' The first matching Case wins. If wTempChanType equals 0, the generator case handles
			' it, and if it equals 1, the temperature check replaces the pedal check. All other
			' types pass once the range check succeeds.
			Select Case wTypNum
				Case 0 ' Generator
					bChannelType = IsChannelType(wChannelNum, eIoType.ePE_GEN)
				Case wTempChanType ' ModulTemp Standard oder universal
					bChannelType = IsChannelType(wChannelNum, eIoType.eIoTempIn, sSensorTypes(wTypNum).wTempLinIndex)
				Case 1 ' Pedal
					bChannelType = IsChannelType(wChannelNum, eIoType.ePE_PED)
				Case Else
					bChannelType = True
			End Select
		End If
		Return bChannelType
	End Function

	''' <summary>
	''' When the tab page that holds the picture is selected, a normal Refresh triggers the usual
	''' repaint. Otherwise InitPicChannel draws on a temporary Graphics, which Using disposes. The
	''' picture's parent's parent must be the tab page for the name comparison to match.
	''' </summary>
	Private Sub PicSensorChannel_Refresh()

		If tabSensorConfig.TabPages(tabSensorConfig.SelectedIndex).Name = picSensorChannel.Parent.Parent.Name Then
			Call picSensorChannel.Refresh()
		Else
			Using gPicChannel As Graphics = picSensorChannel.CreateGraphics
				InitPicChannel(gPicChannel)
			End Using
		End If
	End Sub

	''' <summary>
	''' Same scheme as PicSensorChannel_Refresh, applied to picSensor and InitPicSensor.
	''' </summary>
	Private Sub PicSensor_Refresh()

		If tabSensorConfig.TabPages(tabSensorConfig.SelectedIndex).Name = picSensor.Parent.Parent.Name Then
			Call picSensor.Refresh()
		Else
			Using gPicSensor As Graphics = picSensor.CreateGraphics
				InitPicSensor(gPicSensor)
			End Using
		End If
	End Sub


	''' <summary>
	''' Sets every caption from sLanguage for the current language and can be called again after a
	''' language change. Besides the texts, it refreshes the grid header and column widths, redraws
	''' the error list, hides fraUnit and sizes the two sensor option buttons to fit their captions.
	''' </summary>
	Public Sub SetLanguageText()
		SetFormFont(Me, "")
		Me.Text = sLanguage(eLngText.eSensorConfig)
		fraSensorConfig.Text = sLanguage(eLngText.ePEConfig)
		tpSensor.Text = sLanguage(eLngText.eSensor)
		tpErrors.Text = sLanguage(eLngText.eErrorHandl)
		tpChannel.Text = sLanguage(eLngText.eChannel)
		tpRange.Text = sLanguage(eLngText.eRange)
		fraSensorChannel.Text = sLanguage(eLngText.eChannel)
		lblSensorChannel(0).Text = sLanguage(eLngText.eNumber)
		SetLngTxtForElementsWithChannelType()
		SetTypeLngText()
		lblChanType.Text = sLanguage(eLngText.eType)
		lblPENodeNum.Text = sLanguage(eLngText.eNodeNr)

		' Row 0 is the grid's single fixed header row, and columns 0 to 2 are the visible ones.
		flxSensors(0, 0) = sLanguage(eLngText.eName)
		flxSensors(0, 1) = sLanguage(eLngText.eTyp)
		flxSensors(0, 2) = sLanguage(eLngText.eNodeNr)
		SetAutoWidthCols()

		lblFilterConst.Text = sLanguage(eLngText.eFilterConst)
		fraFilter.Text = sLanguage(eLngText.eFilter)
		lblErrorMax.Text = sLanguage(eLngText.eError)
		fraCurrentValue.Text = sLanguage(eLngText.eActualValue)
		lblSensorValueCapt(0).Text = sLanguage(eLngText.eValue)
		lblSensorValueCapt(1).Text = sLanguage(eLngText.eValue)
		lblChannelValueCapt.Text = sLanguage(eLngText.eChannelValue)
		lblSensorPercentCapt(0).Text = sLanguage(eLngText.ePecent)
		lblOffset.Text = sLanguage(eLngText.eOffset)
		lblAdjustedValue.Text = sLanguage(eLngText.eFreqSimAdjValue)
		fraErrorReaction.Text = sLanguage(eLngText.eErrorHandlClear)
		optErrorReaction(0).Text = sLanguage(eLngText.eSubstituteValue)
		optErrorReaction(1).Text = sLanguage(eLngText.eErrorValue)
		fraErrorClear.Text = sLanguage(eLngText.eClear)
		optErrorClear(0).Text = sLanguage(eLngText.eAuto)
		optErrorClear(1).Text = sLanguage(eLngText.eHold)
		fraUnit.Text = sLanguage(eLngText.eUnit)
		optUnit(0).Text = sLanguage(eLngText.ebar)
		optUnit(1).Text = sLanguage(eLngText.emA)
		optUnit(2).Text = sLanguage(eLngText.eVolt)
		' fraUnit is hidden whenever captions are set, even though its option texts are filled
		' above.
		fraUnit.Visible = False
		cmdClose.Text = sLanguage(eLngText.eClose)
		ErrListShow()
		fraErr.Text = sLanguage(eLngText.eErrList)
		lblRefMin.Text = sLanguage(eLngText.eRefMin)
		lblRefMax.Text = sLanguage(eLngText.eRefMax)
		lblNoActivePEModule.Font = New Font(lblNoActivePEModule.Font, FontStyle.Bold)
		lblNoActivePEModule.Text = sLanguage(eLngText.eNoActivePEModule)
		fraLinear.Text = sLanguage(eLngText.eLinear)
		lblLinear.Text = sLanguage(eLngText.eLinearNumber)
		fraFrequency.Text = sLanguage(eLngText.eFrequencyConfig)
		lblChangeValues.Text = sLanguage(eLngText.eValuesExchanged)
		lbltxtTeethCount.Text = sLanguage(eLngText.eTeethNumber)
		fraReferenceValues.Text = sLanguage(eLngText.eRefKurve)
		fraLinOrRef.Text = sLanguage(eLngText.eLinOrRefCurve)
		optLinOrRef(0).Text = sLanguage(eLngText.eCurve)
		optLinOrRef(1).Text = sLanguage(eLngText.eRefCurve)
		fraRange.Text = sLanguage(eLngText.eRange)
		lblRangeMin.Text = sLanguage(eLngText.eRangeMin)
		lblRangeMax.Text = sLanguage(eLngText.eRangeMax)
		fraLinear.Text = sLanguage(eLngText.eLinear)
		lblLinear.Text = sLanguage(eLngText.eLinearNumber)
		lblSensorLin.Text = sLanguage(eLngText.eSensorLin)
		optSensorLin(0).Text = sLanguage(eLngText.eIstToStellVal)
		' Width is the measured caption width plus 20 pixels, leaving room for the radio circle.
		optSensorLin(0).Width = TextWidth(optSensorLin(0).Text, Me) + 20
		' A caption of exactly two spaces is left unchanged; any other caption is replaced.
		If fraSensorRange.Text <> "  " Then fraSensorRange.Text = sLanguage(eLngText.eIstToStellVal)
		optSensorLin(1).Text = sLanguage(eLngText.eIstToCHannelVal)
		optSensorLin(1).Width = TextWidth(optSensorLin(1).Text, Me) + 20
		fraSensorValue.Text = sLanguage(eLngText.eActualValue)
		lblSensorValueCapt(2).Text = sLanguage(eLngText.eValue)
		lblSensorPercentCapt(1).Text = sLanguage(eLngText.ePecent)
	End Sub

	''' <summary>
	''' Sets the captions that depend on the sensor type and on the filter factor.
	''' </summary>
	Private Sub SetLngTxtForElementsWithChannelType()
		' Only pedal (1), the temperature type and generator (0) relabel the channel caption. Any
		' other type keeps its previous text.
		Select Case wSensorType
			Case 1			' Pedal
				lblSensorChannel(1).Text = sLanguage(eLngText.ePedal)
			Case wTempChanType ' ModulTemp Standard oder universal
				lblSensorChannel(1).Text = sLanguage(eLngText.eTemp)
			Case 0			' generator
				lblSensorChannel(1).Text = sLanguage(eLngText.eGen)
		End Select
		' A filter factor of exactly 1 shows the constant caption, and any other factor shows the
		' value caption.
		If fFilterFactor = 1 Then
			lblFilterValue.Text = sLanguage(eLngText.eFilterConst)
		Else
			lblFilterValue.Text = sLanguage(eLngText.eFilterValue)
		End If

		' Sensortyp Frequenz (speziell)
		If wSensorType = 15 Then
			' Fehlergrenzen
			fraErrorLimits.Text = sLanguage(eLngText.eError)
			lblErrorMin.Text = sLanguage(eLngText.eStartFrequency)
		Else
			fraErrorLimits.Text = sLanguage(eLngText.eErrorLimits)
			lblErrorMin.Text = sLanguage(eLngText.eErrorMin)
		End If
	End Sub
#End Region

#Region "Value entry"
	' The boxes take a number; Enter writes it to the parameter of the shown sensor the box stands
	' for (the sensor table's reference, substitute, teeth and curve numbers), or for the other
	' boxes to the parameter whose number the display keeps in the box's Tag.
	Private Sub txtRefMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRefMin.KeyPress
		' The parameter number is read from the sensor table at the moment the key is pressed, so
		' it always belongs to the sensor currently shown. Leave handlers reach these handlers
		' with a synthetic Enter.
		ParamBoxKeyPress(txtRefMin, eventArgs, Handle.ToInt32, sInOutChannel.sSensorTab(wSensorListIndex).lSensorURef)
	End Sub

	Private Sub txtRefMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRefMax.KeyPress
		ParamBoxKeyPress(txtRefMax, eventArgs, Handle.ToInt32, sInOutChannel.sSensorTab(wSensorListIndex).lSensorORef)
	End Sub

	Private Sub txtSubstituteValue_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSubstituteValue.KeyPress
		ParamBoxKeyPress(txtSubstituteValue, eventArgs, Handle.ToInt32, sInOutChannel.sSensorTab(wSensorListIndex).lSensorSubst)
	End Sub

	Private Sub txtTeethNumber_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTeethNumber.KeyPress
		ParamBoxKeyPress(txtTeethNumber, eventArgs, Handle.ToInt32, sInOutChannel.sSensorTab(wSensorListIndex).lTeethNumber)
	End Sub

	Private Sub txtLinearCurNo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLinearCurNo.KeyPress
		ParamBoxKeyPress(txtLinearCurNo, eventArgs, Handle.ToInt32, sInOutChannel.sSensorTab(wSensorListIndex).lLinearCurveAssign)
	End Sub

	Private Sub txtErrorMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtErrorMin.KeyPress
		' No parameter number is passed for these boxes, so ParamBoxKeyPress works from the box
		' itself.
		ParamBoxKeyPress(txtErrorMin, eventArgs, Handle.ToInt32)
	End Sub

	Private Sub txtErrorMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtErrorMax.KeyPress
		ParamBoxKeyPress(txtErrorMax, eventArgs, Handle.ToInt32)
	End Sub

	Private Sub txtFilterConst_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFilterConst.KeyPress
		ParamBoxKeyPress(txtFilterConst, eventArgs, Handle.ToInt32)
	End Sub

	Private Sub txtFilterValue_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFilterValue.KeyPress
		ParamBoxKeyPress(txtFilterValue, eventArgs, Handle.ToInt32)
	End Sub

	Private Sub txtRangeMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRangeMin.KeyPress
		ParamBoxKeyPress(txtRangeMin, eventArgs, Handle.ToInt32)
	End Sub

	Private Sub txtRangeMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRangeMax.KeyPress
		ParamBoxKeyPress(txtRangeMax, eventArgs, Handle.ToInt32)
	End Sub

	''' <summary>
	''' The chosen channel type is written as the sensor's type; the channel picture and its texts follow it.
	''' </summary>
	Private Sub cmbChanType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbChanType.SelectedIndexChanged
		' Or does not short-circuit, so every condition is evaluated. A SelectedIndex of -1 (no
		' selection) writes nothing.
		If Not bFormIsLoaded Or bInit Or cmbChanType.SelectedIndex < 0 Then Exit Sub
		' Writes the item's lItemdata and then refreshes the captions that depend on the channel
		' type.
		SetValue(sInOutChannel.sSensorTab(wSensorListIndex).lSensorTyp, CType(cmbChanType.SelectedItem, Comboboxstructur).lItemdata)
		SetLngTxtForElementsWithChannelType()
		PicSensorChannel_Refresh()
	End Sub

	''' <summary>
	''' The chosen input channel is written as the sensor's assignment.
	''' </summary>
	Private Sub cmbSensorChannel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSensorChannel.SelectedIndexChanged
		' Same guards as the type box. This write also passes the form's window handle.
		If Not bFormIsLoaded Or bInit Or cmbSensorChannel.SelectedIndex < 0 Then Exit Sub
		SetValue(sInOutChannel.sSensorTab(wSensorListIndex).lAssign, CType(cmbSensorChannel.SelectedItem, Comboboxstructur).lItemdata, Handle.ToInt32)
		PicSensorChannel_Refresh()
	End Sub

	''' <summary>
	''' The chosen peripheral module is written as the sensor's module index.
	''' </summary>
	Private Sub cmbPENodeNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPENodeNum.SelectedIndexChanged
		' Same guards. The value written is the item's lItemdata, not its position in the list.
		If Not bFormIsLoaded Or bInit Or cmbPENodeNum.SelectedIndex < 0 Then Exit Sub
		SetValue(sInOutChannel.sSensorTab(wSensorListIndex).lModulIndex, CType(cmbPENodeNum.SelectedItem, Comboboxstructur).lItemdata)
	End Sub

	''' <summary>
	''' Opens the linear curve the channel uses (the number in txtLinearCurNo), as the sensor's
	''' curve button does.
	''' </summary>
	Private Sub cmdChannelLinCurve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChannelLinCurve.Click
		' Non-numeric text does nothing. Val followed by CLng rounds to a whole curve number, so
		' "3.7" opens curve 4.
		If IsNumeric(txtLinearCurNo.Text) Then Call ShowCurveWind(CLng(Val(txtLinearCurNo.Text)))
	End Sub
#End Region

End Class
