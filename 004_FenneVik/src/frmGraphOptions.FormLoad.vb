' Prepares the graph options dialog for the calling window when it loads. It first binds the
' numbered designer controls into indexed control arrays. It then points the shared sRecFile,
' sRecorder and sGraphOptions at the set for the current mode and copies those values, plus the
' handed-over vHandOver flags, into the controls. Loading finishes with SetLanguageText,
' ColumnResize and the help settings. ShowRecorderFileInfo and ShowRecInfo decide which
' recorder-file details and buttons are shown, and every routine here reports its own exceptions
' in a message box instead of passing them on.
Partial Friend Class frmGraphOptions
	Inherits System.Windows.Forms.Form
	
	Private Sub frmGraphOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Try
            ' Assigned first inside the Try, so the global reference is set even if a later step
            ' throws.
            gfrmGraphOptions = Me
			
			Dim i As Short
			Dim sRecFilePath As String = ""
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			' bFormInit stays True while controls are being filled and is reset only at the end;
			' if a step throws, the Catch leaves it True, the wait cursor stays on and
			' bFormIsLoaded stays unset.
			bFormInit = True
			bColorChanged = False
			bRecLoadData = False
			
			
			'Kurven Pointer
			i = 0
			Dim lblColorItem As System.Windows.Forms.Label = Nothing
			' Looks up _lblColor_0, _lblColor_1, … by name and registers each in the lblColor
			' array at its index, stopping at the first missing number; if _lblColor_3 were
			' absent, indexes 3 and up would stay unregistered even if they exist.
			Do 
				lblColorItem = ReflectionInfo.GetControlByName("_lblColor_" & CStr(i), Me)
				If IsNothing(lblColorItem) Then
					Exit Do
				Else
					lblColor.SetIndex(lblColorItem, i)
					AddHandler lblColorItem.DoubleClick, AddressOf lblColor_DoubleClick
				End If
				i = i + 1
			Loop 
			
			'Kurvendarstellung Pointer
			i = 0
			Dim lblCurveColorItem As System.Windows.Forms.Label = Nothing
			' Same name-based binding, with no event handler attached.
			Do 
				lblCurveColorItem = ReflectionInfo.GetControlByName("_lblCurveColor_" & CStr(i), Me)
				If IsNothing(lblCurveColorItem) Then
					Exit Do
				Else
					lblCurveColor.SetIndex(lblCurveColorItem, i)
				End If
				i = i + 1
			Loop 
			
			'Kurvenfarbanz Pointer
			i = 0
			Dim lblCurvePrintColorItem As System.Windows.Forms.Label = Nothing
			Do 
				lblCurvePrintColorItem = ReflectionInfo.GetControlByName("_lblCurvePrintColor_" & CStr(i), Me)
				If IsNothing(lblCurvePrintColorItem) Then
					Exit Do
				Else
					lblCurvePrintColor.SetIndex(lblCurvePrintColorItem, i)
				End If
				i = i + 1
			Loop 
			
			'Kurven Pointer
			i = 0
			Dim lblPrintColorItem As System.Windows.Forms.Label = Nothing
			Do 
				lblPrintColorItem = ReflectionInfo.GetControlByName("_lblPrintColor_" & CStr(i), Me)
				If IsNothing(lblPrintColorItem) Then
					Exit Do
				Else
					lblPrintColor.SetIndex(lblPrintColorItem, i)
					AddHandler lblPrintColorItem.DoubleClick, AddressOf lblPrintColor_DoubleClick
				End If
				i = i + 1
			Loop 
			
			'Ladescan Pointer
			i = 0
			Dim lblScanRateUnitItem As System.Windows.Forms.Label = Nothing
			Do 
				lblScanRateUnitItem = ReflectionInfo.GetControlByName("_lblScanRateUnit_" & CStr(i), Me)
				If IsNothing(lblScanRateUnitItem) Then
					Exit Do
				Else
					lblScanRateUnit.SetIndex(lblScanRateUnitItem, i)
				End If
				i = i + 1
			Loop 
			
			'Cursor Pointer
			i = 0
			Dim optCrosshairItem As System.Windows.Forms.RadioButton = Nothing
			' Radio-button arrays are bound the same way, with CheckedChanged wired per button so
			' the shared handler receives every button of the group.
			Do 
				optCrosshairItem = ReflectionInfo.GetControlByName("_optCrosshair_" & CStr(i), Me)
				If IsNothing(optCrosshairItem) Then
					Exit Do
				Else
					optCrosshair.SetIndex(optCrosshairItem, i)
					AddHandler optCrosshairItem.CheckedChanged, AddressOf optCrosshair_CheckedChanged
				End If
				i = i + 1
			Loop 
			
			'Hintergrund Pointer
			i = 0
			Dim optHintergrundItem As System.Windows.Forms.RadioButton = Nothing
			Do 
				optHintergrundItem = ReflectionInfo.GetControlByName("_optHintergrund_" & CStr(i), Me)
				If IsNothing(optHintergrundItem) Then
					Exit Do
				Else
					optHintergrund.SetIndex(optHintergrundItem, i)
					AddHandler optHintergrundItem.CheckedChanged, AddressOf optHintergrund_CheckedChanged
				End If
				i = i + 1
			Loop 
			
			'Parameterdarstellung Pointer
			i = 0
			Dim optParamRangeItem As System.Windows.Forms.RadioButton = Nothing
			Do 
				optParamRangeItem = ReflectionInfo.GetControlByName("_optParamRange_" & CStr(i), Me)
				If IsNothing(optParamRangeItem) Then
					Exit Do
				Else
					optParamRange.SetIndex(optParamRangeItem, i)
					AddHandler optParamRangeItem.CheckedChanged, AddressOf optParamRange_CheckedChanged
				End If
				i = i + 1
			Loop 
			
			'Kurvendarstellung Pointer
			i = 0
			Dim optCurvePaintItem As System.Windows.Forms.RadioButton = Nothing
			Do 
				optCurvePaintItem = ReflectionInfo.GetControlByName("_optCurvePaint_" & CStr(i), Me)
				If IsNothing(optCurvePaintItem) Then
					Exit Do
				Else
					optCurvePaint.SetIndex(optCurvePaintItem, i)
					AddHandler optCurvePaintItem.CheckedChanged, AddressOf optCurvePaint_CheckedChanged
				End If
				i = i + 1
			Loop 
			
			'FrameOptions Pointer
			i = 0
			Dim fraGraphOptionsItem As System.Windows.Forms.GroupBox = Nothing
			' Here i is advanced only inside the Else, which gives the same sequence as the other
			' loops.
			Do 
				fraGraphOptionsItem = ReflectionInfo.GetControlByName("_fraGraphOptions_" & CStr(i), Me)
				If IsNothing(fraGraphOptionsItem) Then
					Exit Do
				Else
					fraGraphOptions.SetIndex(fraGraphOptionsItem, i)
					i = i + 1
				End If
			Loop 
			
			' Mode 5 and mode 4 each select their own file-dialog entry, recorder and option
			' structure; all later code works on the shared copies. Any other mode leaves the
			' previous ones in place.
			If wGlobalHandOver = 5 Then 'XP Fenster
				sRecFile = sFileDlg(13)
				sRecorder = sRecorderX
				sGraphOptions = sGraphOptionsX
                fraCursor.Visible = False
			ElseIf wGlobalHandOver = 4 Then 'Transient Recorder
				sRecFile = sFileDlg(3)
				sRecorder = sRecorderT
				sGraphOptions = sGraphOptionsT
                fraCursor.Visible = True
				' IIf maps the stored flag to a button index: True checks button 1, False checks
				' button 0.
				optCrosshair(IIf(bGraphCrosshairCurrentValue, 1, 0)).Checked = True
				
				' Removes only the first column headed "ParamX". Exit For is needed because the
				' loop bound was fixed before the removal, and continuing would index past the
				' shortened collection.
				For i = 0 To lvwRecords.Columns.Count - 1 'Spalte ParamX löschen
					If lvwRecords.Columns.Item(i).Text = "ParamX" Then
						lvwRecords.Columns.RemoveAt(i)
						Exit For
					End If
				Next i
			End If
			
			
			txtDescription.MaxLength = 400
			
			LoadIni()
			
			FormInMonitor(Me)
			
			lvwRecords.Items.Clear()
			
			' Positions used from vHandOver: 0 parameter range, 1 background, 2 curve count, 3
			' curve painting and, if present, 7 forcing the info view.
			vHandOver = vGlobalHandOver
			
			sRecFilePath = sRecFile.sPath & sRecFile.sFileName
			
			txtRecFileName.Text = LCase(sRecFilePath)
			
			' Minimum and Maximum are set before Value because NumericUpDown throws for a value
			' outside its range; a handed-over count outside 2..20 ends loading in the Catch.
			udNoOfCurves.Minimum = 2
			udNoOfCurves.Maximum = 20
			udNoOfCurves.Value = vHandOver(2)
			txtRecScanRate.Text = CStr(sGraphOptions.lRecScanRate)
			txtSavePoints.Text = CStr(sGraphOptions.lMaxSavePoints)
			chkBinRec.CheckState = IIf(sGraphOptions.bBinRecActiv, CheckState.Checked, CheckState.Unchecked)
			chkRingRec.CheckState = IIf(sGraphOptions.bRingRec, CheckState.Checked, CheckState.Unchecked)
			chkAutoFileName.CheckState = IIf(sGraphOptions.bAutoFileName, CheckState.Checked, CheckState.Unchecked)
			
			' A unit index of 0 is re-derived from lRecTimeBuffer, while a nonzero one is kept. Up
			' to 300 gives 0, up to 18000 gives 1, up to 172800 gives 2, and anything larger gives
			' 3; for example, 7200 gives 1.
			If wBufferUnitIndex = 0 Then
				If sGraphOptions.lRecTimeBuffer <= 300 Then
					wBufferUnitIndex = 0
				ElseIf sGraphOptions.lRecTimeBuffer <= 5 * 3600 Then 
					wBufferUnitIndex = 1
				ElseIf sGraphOptions.lRecTimeBuffer <= 2 * 86400 Then 
					wBufferUnitIndex = 2
				Else 
					wBufferUnitIndex = 3
				End If
			End If
			
			Call CheckMaxRecBuffer()
			
			cmdSaveCurrentData.Visible = bSaveCurrentData
			
			' Saving current data is offered only when the recorder file's directory exists.
			If IO.Directory.Exists(sRecFile.sPath) Then
				cmdSaveCurrentData.Enabled = True
			Else
				cmdSaveCurrentData.Enabled = False
			End If
			
			' The bound check keeps a shorter hand-over array from being read at index 7. When the
			' flag is set, the info view is forced on and the first tab is selected.
			If UBound(vHandOver) > 6 Then
				If vHandOver(7) = True Then
					sGraphOptions.bShowInfo = True
					wOldTabIndex = 0
				End If
			End If
			
			' Three cases follow: an existing .recdb file, an existing file of another type, and
			' no file at all.
			If IO.File.Exists((sRecFilePath)) Then
				If GetFileExtension(sRecFile.sFileName) = ".recdb" Then
					sGraphOptions.bShowInfo = True
					GetRecorderFileInfo()
					ShowRecorderFileInfo()
					cmdGetFileInfo.Enabled = True
					cmdRecLoadData2.Visible = True
					fraLoadRecord.Visible = False
					chkAutoFileName.Enabled = False
					chkBinRec.Enabled = False
					cmdGetFileInfo.Visible = False
					lblRecTimeLimit.Visible = False
				Else
                    ' For other files the recording info is read only when the info view is on,
                    ' but the controls are still refreshed from sRecorder.
                    If sGraphOptions.bShowInfo Then GetRecorderFileInfo()
					ShowRecorderFileInfo()
					cmdGetFileInfo.Enabled = True
					cmdRecLoadData2.Visible = False
					fraLoadRecord.Visible = True
					chkAutoFileName.Enabled = True
					chkBinRec.Enabled = True
					cmdGetFileInfo.Visible = True
					lblRecTimeLimit.Visible = True
				End If

			Else
                ' Without a file the info view is forced off, so ShowRecInfo hides both the info
                ' frame and the record list.
                sGraphOptions.bShowInfo = False
                cmdGetFileInfo.Enabled = False
				lblNoOfCurves.Text = " "
				lblCurves.Visible = False
                ShowRecInfo(sGraphOptions.bShowInfo)
			End If
			
			' Twenty fixed colour slots, 0 to 19, are filled, so both label arrays must have bound
			' at least twenty contiguous designer labels or this throws.
			For i = 0 To 19
				lblColor(i).BackColor = ColorFromOle(lCurveColor(i))
				lblPrintColor(i).BackColor = ColorFromOle(lCurvePrintColor(i))
			Next i
			
			udNoOfCurves.Maximum = 20
			
			' A True background flag selects button 1, otherwise button 0.
			If vHandOver(1) Then
				optHintergrund(1).Checked = True
			Else
				optHintergrund(0).Checked = True
			End If
			
			If vHandOver(0) = True Then
				optParamRange(1).Checked = True
			Else
				optParamRange(0).Checked = True
			End If
			
			' The curve-painting choice exists only in mode 5, where a True flag selects button 0.
			If wGlobalHandOver = 5 Then
				If vHandOver(3) Then 'Kurvendarstellung
					optCurvePaint(0).Checked = True
				Else
					optCurvePaint(1).Checked = True
				End If
				fraCurvePaint.Visible = True
			Else
				fraCurvePaint.Visible = False
			End If
			
            ' Restores the previously used tab, or tab 0 if the hand-over flag reset it above.
            Me.tabGraphOptions.SelectedIndex = wOldTabIndex
            If bLoadFromDB Then
                fraCurveParams.Visible = False
            End If

            ' Builds the format from the current culture's short date and long time patterns, for
            ' example dd.MM.yyyy HH:mm:ss under a German culture.
            dtPickerWindowStart.Format = DateTimePickerFormat.Custom
            dtPickerWindowStart.CustomFormat = System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern + " " + System.Globalization.CultureInfo.CurrentCulture.DateTimeFormat.LongTimePattern

            ' A start date in the past is moved to now in sGraphOptions itself, so the picker
            ' never opens on a past start.
            If sGraphOptions.sRecordingStartDate < Date.Now Then
                sGraphOptions.sRecordingStartDate = Date.Now
            End If

            dtPickerWindowStart.Value = sGraphOptions.sRecordingStartDate

            txtWindowDuration.Text = sGraphOptions.sRecordingDuration.ToString()
            txtIntervall.Text = sGraphOptions.sRecordingIntervall.ToString()
            txtIntervallDuration.Text = sGraphOptions.sRecordingIntervallDuration.ToString()
            chkRecordingWindow.CheckState = IIf(sGraphOptions.bRecorderWindowOn = True, CheckState.Checked, CheckState.Unchecked)
            chkRecordingIntervall.CheckState = IIf(sGraphOptions.bRecorderIntervallOn = True, CheckState.Checked, CheckState.Unchecked)


            ' Runs after the values are set because it reads wBufferUnitIndex, the info frame's
            ' visibility and the column count that mode 4 may have reduced.
            SetLanguageText()

			' Runs after captions are set, since the last column is sized from its header text.
			ColumnResize()

            ' Copies the selected tab's help keyword and navigator to the form itself.
            HelpProvider1.SetHelpKeyword(Me, HelpProvider1.GetHelpKeyword(tabGraphOptions.SelectedTab))
            HelpProvider1.SetHelpNavigator(Me, HelpProvider1.GetHelpNavigator(tabGraphOptions.SelectedTab))

            bFormInit = False
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			bFormIsLoaded = True
			
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
		
	End Sub
	
	
	Private Sub SetCheckMarkActiv()
		Try
			' The mark is "P" when the Wingdings 2 font is installed, and a plain "X" otherwise.
			If IsFontAvailable("Wingdings 2") = True Then
				sCheckMarkActiv = "P"
			Else
				sCheckMarkActiv = "X"
			End If
			
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	Public Sub ColumnResize()
		
		Dim i As Integer = 0
		
		Try
			With lvwRecords
				' Width -1 sizes each column except the last to its longest item. The last column
				' gets -2, which sizes it to its header and lets it fill the remaining width. With
				' no columns, index -1 throws and is reported by the Catch.
				Do While i < .Columns.Count - 1
					With .Columns(i)
						.Width = -1
					End With
					i = i + 1
				Loop 
				.Columns(.Columns.Count - 1).Width = -2
			End With
			
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	''' <summary>
	''' The body is empty, so status changes passed here have no effect on this form.
	''' </summary>
	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
	End Sub
	
	Sub SetLanguageText()
		
		Dim i As Short
		
		Try
			SetFormFont(Me, "")
			Me.Text = sLanguage(228)
			
			cmdClose.Text = sLanguage(168)
			
			cmdDelete.Text = sLanguage(757)
			cmdCurveParamLoad.Text = sLanguage(171)
			cmdCurveParamSave.Text = sLanguage(172)
			cmdRecBrowse.Text = sLanguage(162)
			cmdRecLoadData.Text = sLanguage(173)
			cmdRecLoadData2.Text = sLanguage(173)
			cmdSaveCurrentData.Text = sLanguage(174)
			' The arrow reflects the info frame's current state, "<<" when shown and ">>" when
			' hidden, matching ShowRecInfo.
			cmdGetFileInfo.Text = IIf(fraRecInfo.Visible = True, sLanguage(395) & " <<", sLanguage(395) & " >>")
			cmdDefaultColor.Text = sLanguage(475)
			cmdDefaultPrintColor.Text = sLanguage(475)
			cmdPrintColorCopy.Text = sLanguage(2065)
			
			fraCurveParams.Text = sLanguage(8)
			fraNoOfCurves.Text = sLanguage(579)
			fraFile.Text = sLanguage(28)
			fraLoadRecord.Text = sLanguage(750)
			
			lblIntervallDuration.Text = sLanguage(182)
			lblWindowDuration.Text = sLanguage(182)
			
			tabGraphOptions.TabPages(0).Text = sLanguage(176)
			tabGraphOptions.TabPages(1).Text = sLanguage(8)
			tabGraphOptions.TabPages(2).Text = sLanguage(554)
			
			fraRecInfo.Text = sLanguage(755)
			fraRecInfo2.Text = sLanguage(177)
            i = 0
            ' Labels indexes 0 to 19 as curve 1 to 20. Str puts a leading space before positive
            ' numbers, which Trim removes, giving captions such as "<text> 1:".
            Do
                lblCurveColor(i).Text = sLanguage(178) & " " & Trim(Str(i + 1)) & ":"
                lblCurvePrintColor(i).Text = sLanguage(178) & " " & Trim(Str(i + 1)) & ":"
                i = i + 1
            Loop Until i > 19

            lblComment.Text = sLanguage(58) & ":"
            lblCurves.Text = sLanguage(179)
            lblLoadScanRate.Text = sLanguage(113)
            lblRecScanRate.Text = sLanguage(180)

            fraOptions.Text = sLanguage(760)
            lblSelect.Text = sLanguage(183)
            lblSavePoints.Text = sLanguage(398)
            lblRecFileName.Text = sLanguage(175)
            fraSavePoints.Text = sLanguage(398)
            fraHintergrund.Text = sLanguage(471)
            optHintergrund(0).Text = sLanguage(474)
            optHintergrund(1).Text = sLanguage(472)
            fraKurvenfarben.Text = sLanguage(372)
            fraParamRange.Text = sLanguage(558)
            optParamRange(0).Text = sLanguage(559)
            optParamRange(1).Text = sLanguage(560)
            fraCurvePaint.Text = sLanguage(572)
            optCurvePaint(0).Text = sLanguage(573)
            optCurvePaint(1).Text = sLanguage(574)
            fraKurvenPrintFarben.Text = sLanguage(818)

            fraCursor.Text = sLanguage(649)
            optCrosshair(0).Text = sLanguage(651)
            optCrosshair(1).Text = sLanguage(650)
			
			lblMaxRecTime.Text = sLanguage(1075)
			chkBinRec.Text = sLanguage(1148)
			chkAutoFileName.Text = sLanguage(1155)
			chkRingRec.Text = sLanguage(1149)
			' The limit label is measured, then right-aligned inside fraRingBuffer with a 5-pixel
			' margin; with a client width of 300 and a text width of 120, X becomes 175.
			lblRecTimeLimit.Text = "(" & sLanguage(370) & " " & sMaxRecBuffer & ")"
			lblRecTimeLimit.Width = TextWidth(lblRecTimeLimit.Text, Me)
            lblRecTimeLimit.Location = New System.Drawing.Point(fraRingBuffer.ClientSize.Width - lblRecTimeLimit.Width - 5, lblRecTimeLimit.Location.Y)

            ' The four unit entries are added in the order of wBufferUnitIndex 0 to 3, and
            ' SelectedIndex is set only after they exist; a stored index above 3 would throw.
            cmbBufferUnit.Items.Clear()
            cmbBufferUnit.Items.Add(sLanguage(1151))
            cmbBufferUnit.Items.Add(sLanguage(1152))
            cmbBufferUnit.Items.Add(sLanguage(1153))
            cmbBufferUnit.Items.Add(sLanguage(1154))

            cmbBufferUnit.SelectedIndex = wBufferUnitIndex

            lvwRecords.Columns(0).Text = sLanguage(178)
			lvwRecords.Columns(1).Text = sLanguage(548)
			lvwRecords.Columns(2).Text = sLanguage(549)


            ' With five columns the fourth and fifth get captions, and any other count leaves only
            ' the fourth blanked.
            If lvwRecords.Columns.Count = 5 Then
                lvwRecords.Columns(3).Text = sLanguage(1147)
                lvwRecords.Columns(4).Text = ""
            Else
                lvwRecords.Columns(3).Text = ""
            End If

            If wGlobalHandOver = 5 Then
                SetCheckMarkActiv()
            End If

            ' Refreshes the selected-curve display only when the recorder holds recordings.
            If sRecorder.wRecCount <> 0 Then
                ShowSelectedCurve(sRecorder.wRecSelect)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Sub ShowRecorderFileInfo()
        Try
            txtRecFileName.Text = LCase(sRecFile.sPath & sRecFile.sFileName)
            txtRecScanRate.Text = CStr(sGraphOptions.lRecScanRate)
            txtLoadScanRate.Text = CStr(wLoadScanRate)

            lvwRecords.Items.Clear()
            ' Resets the stored sort state to ascending on column 0 and removes the sorter, so the
            ' refilled list keeps its insertion order.
            Sort_Order = SortOrder.Ascending
            Col = 0
            lvwRecords.ListViewItemSorter = Nothing
            If sRecorder.wRecCount <> 0 Then
                ' Clamps the 1-based selection into 1..wRecCount; for example, 0 becomes 1, and 9
                ' with five recordings becomes 5. Maximum is set before Value so the assignment
                ' stays in range.
                If sRecorder.wRecSelect < 1 Then
                    sRecorder.wRecSelect = 1
                End If

                If sRecorder.wRecSelect > sRecorder.wRecCount Then
                    sRecorder.wRecSelect = sRecorder.wRecCount
                End If

                udSelectCurve.Maximum = sRecorder.wRecCount
                udSelectCurve.Value = sRecorder.wRecSelect
                lblNoOfCurves.Text = CStr(sRecorder.wRecCount)
                lblCurves.Visible = True

                lblRecTime.Text = sLanguage(182) & " " & sRecorder.sInfo(sRecorder.wRecSelect).sRecDuration
                lblRecDateInfo.Text = sLanguage(181) & " " & sRecorder.sInfo(sRecorder.wRecSelect).sRecTime & "   " & sRecorder.sInfo(sRecorder.wRecSelect).sRecDate
                txtDescription.Text = sRecorder.sInfo(sRecorder.wRecSelect).sDescription
                cmdGetFileInfo.Enabled = True
                ShowSelectedCurve(sRecorder.wRecSelect)
            Else
                ' With no recordings the info view is switched off before ShowRecInfo runs.
                cmdGetFileInfo.Enabled = False
                sGraphOptions.bShowInfo = False
                lblNoOfCurves.Text = " "
                lblCurves.Visible = False
            End If

            If IO.File.Exists(sRecFile.sPath & sRecFile.sFileName) Then
                ' A read-only recorder file blocks deleting and editing the description, and a
                ' missing file blocks them as well.
                If (FileSystem.GetAttr(sRecFile.sPath & sRecFile.sFileName) And FileAttribute.ReadOnly) Then
                    cmdDelete.Enabled = False
                    txtDescription.Enabled = False
                Else
                    cmdDelete.Enabled = True
                    txtDescription.Enabled = True
                End If
            Else
                cmdDelete.Enabled = False
                txtDescription.Enabled = False
            End If

            ShowRecInfo(sGraphOptions.bShowInfo)

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For .recdb files the info frame is shown without the record list, while for other files both
    ''' are shown. The argument is only read here.
    ''' </summary>
    Private Sub ShowRecInfo(ByRef bShow As Boolean)
        Try
            If bShow Then
                cmdGetFileInfo.Text = sLanguage(395) & " <<"
                fraRecInfo.Visible = True
                If GetFileExtension(sRecFile.sFileName) = ".recdb" Then
                    lvwRecords.Visible = False
                Else
                    lvwRecords.Visible = True
                End If
            Else
                cmdGetFileInfo.Text = sLanguage(395) & " >>"
                fraRecInfo.Visible = False
                lvwRecords.Visible = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
