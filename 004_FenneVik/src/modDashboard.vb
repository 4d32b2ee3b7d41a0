' Hosts one dashboard window inside the main MDI form and connects it to the shared parameter
' class. InitDashboard builds the window once, registers host callbacks on Params.sParamClass and
' restores layout from the registry; Version then opens a saved .dsh file, asks the user through a
' dialog, or starts a new flow. While online, onDashBoardSetChange packs the parameters shown on
' active pages into communication sets, and DashboardLoop, called repeatedly, reads those sets and
' pushes the values to the dashboard. bDashBoardSet and bDashBoardRemakeSet coordinate the two;
' closing the window saves settings, releases the sets and resets frmDash to Nothing.
' FillMenuForDB and RenameMenu mirror the main menu into Dashboard.Global.AllMenu.
Imports WinDashboard
Imports HwParameters
Partial Module modDashboard

	''' <summary>
	''' The single dashboard instance; Nothing means no window exists, and InitDashboard uses that
	''' to decide between creating and re-activating.
	''' </summary>
	Public frmDash As WinDashboard.DashboardForm
    ''' <summary>
    ''' True only after at least one non-empty set was made communicating; DashboardLoop does
    ''' nothing while it is False.
    ''' </summary>
    Public bDashBoardSet As Boolean = False
	''' <summary>
	''' Set by StopDashboardSet so that the next DashboardLoop pass rebuilds the sets;
	''' onDashBoardSetChange clears it again.
	''' </summary>
	Public bDashBoardRemakeSet As Boolean = False
	''' <summary>
	''' One entry per communication set used by the dashboard; Nothing before the first online
	''' rebuild and after the window closes.
	''' </summary>
	Dim wDashboardSetNumber() As sDashboardSet

	''' <summary>
	''' wSetNumber comes from Kommunikation.GetNewSetNumber, and wMeasureParamIndex is a round-robin
	''' cursor that DashboardLoop keeps between 1 and UBound(lMeasureParam).
	''' </summary>
	Private Structure sDashboardSet
		Public wSetNumber As Short
		Public wMeasureParamIndex As Short
		''' <summary>
		''' Slot 0 is a placeholder: the array starts as ReDim (0) and each parameter is appended,
		''' so after two adds it holds {0, a, b} and readers start at index 1.
		''' </summary>
		Public lMeasureParam() As Integer
	End Structure

	''' <summary>
	''' The first call builds and configures the window; later calls only restore it from minimized
	''' or bring it to the front.
	''' </summary>
	Public Sub InitDashboard()
		Cursor.Current = Cursors.WaitCursor

		If frmDash Is Nothing Then

			' Sets from an earlier window were released in frmDash_FormClosed, so the list starts
			' empty for the new window.
			wDashboardSetNumber = Nothing
			bDashBoardSet = False

			frmDash = New WinDashboard.DashboardForm
			frmDash.MdiParent = gfrmMain
			frmDash.Tag = kDashBoard
			frmDash.Icon = My.ResourcesIcons16.MainMenuIcons16.dashboard

			' Both handlers are removed in frmDash_FormClosed; the FormClosed one is also removed
			' when the user declines to open a file.
			AddHandler frmDash.FormClosed, AddressOf frmDash_FormClosed
			AddHandler frmDash.FormClosing, AddressOf frmDash_FormClosing

			' The callbacks must be on sParamClass before it is handed to Dashboard.Global on the
			' next line and before UpdateParamClass rebuilds it.
			GeneralFunctions()

			Dashboard.Global.MainParameters = Params.sParamClass

			' Needs frmDash to exist, because UpdateVersion writes currentSW and currentHW on it;
			' it also creates a fresh VersionDB and the base menu list.
			UpdateVersion(True)
			MakeFuncNamesList()
			' Because frmDash is already set, UpdateParamClass also reassigns
			' Dashboard.Global.MainParameters to the rebuilt class.
			UpdateParamClass()

			' Defaults to 10 pixels and is checked against 1 to 1000 before becoming the grid
			' size; all three grid values are written back under the same keys on close.
			Dim iGridWidth As Integer = GetRegistry("DashBoard", "GridWidth", 10)
			HwParameters.Parameters.ValueRangeChecking(iGridWidth, 1, 1000, Nothing, Nothing)
			Dashboard.Global.RasterPixel = iGridWidth
			Dashboard.Global.RasterActive = CBool(GetRegistry("DashBoard", "GridEnabled", False))
			Dashboard.Global.RasterVisible = CBool(GetRegistry("DashBoard", "GridVisible", False))

			Dashboard.Global.bBitParamsInClearText = Definitionen.bBitParamsInClearText
			Dashboard.Global.bFullAccess = bFullAccess
			Dashboard.Global.sLanguage = Definitionen.sLanguage
			Dashboard.Global.kProgramLightVersion = False
			Dashboard.Global.SetDeskTopFont(Definitionen.sDesktopFont.sName, Definitionen.sDesktopFont.wSize, Definitionen.sDesktopFont.bBold, Definitionen.sDesktopFont.bItalic, Definitionen.sDesktopFont.cCharset)
			' The panel width defaults to 250 and is saved back in frmDash_FormClosed.
			frmDash.LeftPanelWidth = GetRegistry("DashBoard", "LPanelSize", 250)
			frmDash.sOpenConfigFile = Definitionen.sOpenConfigFile
			' Cleared and then filled with exactly five slots, an empty string where the registry
			' has no value; the close handler writes back at most the first five.
			frmDash.RecentDocuments.Clear()
			frmDash.RecentDocuments.Add(GetRegistry("DashBoard", "RecentDocuments1", CStr(String.Empty)))
			frmDash.RecentDocuments.Add(GetRegistry("DashBoard", "RecentDocuments2", CStr(String.Empty)))
			frmDash.RecentDocuments.Add(GetRegistry("DashBoard", "RecentDocuments3", CStr(String.Empty)))
			frmDash.RecentDocuments.Add(GetRegistry("DashBoard", "RecentDocuments4", CStr(String.Empty)))
			frmDash.RecentDocuments.Add(GetRegistry("DashBoard", "RecentDocuments5", CStr(String.Empty)))
			frmDash.isPanelButtonsMinimazed = CBool(GetRegistry("DashBoard", "PanelButtonsMinimized", False))
			Dashboard.Global.bWithEditor = True
			' A remembered file is only used if it still exists; an empty CurrentFile makes
			' Version start a new flow instead of loading.
			If IO.File.Exists(Definitionen.sFileDlg(16).sPath & "\" & Definitionen.sFileDlg(16).sFileName) Then
				Dashboard.Global.CurrentFile = Definitionen.sFileDlg(16).sPath & Definitionen.sFileDlg(16).sFileName
			Else
				Dashboard.Global.CurrentFile = ""
			End If
			' The image file follows the same rule: empty when the remembered file is gone.
			If IO.File.Exists(Definitionen.sFileDlg(19).sPath & "\" & Definitionen.sFileDlg(19).sFileName) Then
				Dashboard.Global.CurrentImgFile = Definitionen.sFileDlg(19).sPath & Definitionen.sFileDlg(19).sFileName
			Else
				Dashboard.Global.CurrentImgFile = ""
			End If
			frmDash.sApplicationDataPath = Definitionen.sApplicationDataPath & "\Dashboard\"

			' Manual placement is needed so the position restored by IniLoadPos is honored.
			frmDash.StartPosition = FormStartPosition.Manual
			IniLoadPos(frmDash, "DashBoard")

			' Version either shows the window or runs the dialogs that may drop it, leaving
			' frmDash Nothing.
			Version()
		Else
			' For an existing window: a minimized one is restored; otherwise the main form and
			' then the dashboard get focus when another child is active.
			If frmDash.WindowState = FormWindowState.Minimized Then
				frmDash.WindowState = FormWindowState.Normal
			Else
				If GetActivChildForm() <> kDashBoard Then
					gfrmMain.Focus()
					frmDash.Focus()
				End If
			End If
		End If

		Cursor.Current = Cursors.Default
	End Sub

	Private Sub frmDash_FormClosing(sender As Object, e As FormClosingEventArgs)
		' Mirrors whether an earlier handler cancelled the close, so the form can see it.
		frmDash.bCloseCanceling = e.Cancel
		' The position is kept while the window still exists (under Mono it is disposed by FormClosed).
		If Not e.Cancel Then IniSavePos(frmDash, "DashBoard")
	End Sub

	''' <summary>
	''' Binds the host's functions to the delegates on Params.sParamClass, so the dashboard library
	''' calls back into this program for writes, set rebuilds, unit conversion, registry access and
	''' menus.
	''' </summary>
	Private Sub GeneralFunctions()
		Params.sParamClass.ParameterToHost = AddressOf onDashBoardParameterChange
		Params.sParamClass.ActiveParametersToHost = AddressOf onDashBoardSetChange
		' Both step-change delegates point to the same function with 0 as the third argument, so
		' key and non-key step changes behave alike here.
		Params.sParamClass.ParamValueStepChange = Function(para, key) Params.ParamValueStepChange(para, key, 0)
		Params.sParamClass.ParamValueStepChangeKey = Function(para, key) Params.ParamValueStepChange(para, key, 0)
		Params.sParamClass.SearchNextNumber = AddressOf Params.SearchNextNumber
		Params.sParamClass.GetParamFormat = AddressOf Params.GetParamDBFormat

		' LoadCurveOrMap is always called with True as its third argument.
		Params.sParamClass.LoadCurveOrMap = Sub(optFil, paraFil) Params.LoadCurveOrMap(optFil, paraFil, True)
		Params.sParamClass.LoadFrmT = AddressOf Params.LoadFrmT
		Params.sParamClass.ResetControlUnit = AddressOf MainModule.ResetControlUnit
		Params.sParamClass.ShowModalWindow = Sub(form) MainModule.ShowModalWindow(form)
		Params.sParamClass.LockUnlockWindow = AddressOf MainModule.LockUnlockWindow
		Params.sParamClass.GlobalKeyHandler = AddressOf MainModule.GlobalKeyHandler
		Params.sParamClass.GetGridDelta = AddressOf MainModule.GetGridDelta

		' Lets the dashboard trigger the rebuild in UpdateParamClass itself.
		Params.sParamClass.UpdateParamClass = AddressOf UpdateParamClass

		Params.sParamClass.SetRegistry = AddressOf modRegistry.SetRegistry
		Params.sParamClass.GetRegistry = AddressOf modRegistry.GetRegistry
		Params.sParamClass.DelRegistryValue = AddressOf modRegistry.DelRegistryValue

		Params.sParamClass.FileDrop = AddressOf MainModule.FileDrop

		Params.sParamClass.wLanguageIndex = Definitionen.wLanguageIndex
		Params.sParamClass.UnitAngloAmerican = Definitionen.bParamUnitAngloAmerican
		Params.sParamClass.bPortConfigAvailable = Definitionen.bPortConfigAvailable


		Params.sParamClass.NormValue = AddressOf Params.onNormValue
		Params.sParamClass.UnnormValue = AddressOf Params.onUnnormValue
		Params.sParamClass.ConvertValueToOrigin = AddressOf ConvertValueToOrigin
		Params.sParamClass.RestoreValueFromOrigin = AddressOf RestoreValueFromOrigin
		Params.sParamClass.MakeNewUnit = AddressOf MakeNewUnit
		Params.sParamClass.IsChangableUnits = AddressOf Params.ChangeableUnits

		Params.sParamClass.sHelpFile = Definitionen.sHelpFile

		Params.sParamClass.IsErrorNumber = AddressOf Kommunikation.IsErrorNumber

		Params.sParamClass.FillMenuForDB = AddressOf FillMenuForDB
		Params.sParamClass.RenameMenu = AddressOf RenameMenu

		Params.sParamClass.UpdateVersion = Sub(isFullUpdate) UpdateVersion(isFullUpdate)

		' Assigned on the HwParameters.Parameters type, not on sParamClass.
		HwParameters.Parameters.PutText = AddressOf Hardlock.PutText

	End Sub

	''' <summary>
	''' Maps a value from the current display range back to the parameter's original range, working
	''' on the result of Copy() rather than on the looked-up object.
	''' </summary>
	Private Function ConvertValueToOrigin(ByVal value As Double, ByVal parameterNumber As Integer) As Double

		Dim param As HwParameters.Parameter = If(Params.GetParamInfo(Kommunikation.sParams, parameterNumber), New Kommunikation.Parameter).Copy()
		' When the lookup returns Nothing a fresh Parameter is used; if lNumber equals Nothing,
		' the input value is returned unchanged.
		If param.lNumber = Nothing Then
			Return value
		End If

		param.fValue = value
		' Converts only with Anglo-American units and a range that differs from the original; for
		' example current max 100 against original max 50 takes this branch, while equal min and
		' max return the value unchanged.
		If Definitionen.bParamUnitAngloAmerican And ((param.fParMax <> param.fOriginalParMax) Or (param.fParMin <> param.fOriginalParMin)) Then

			' Must run while the current limits are still set; the original limits are swapped in
			' only for NormValue.
			Kommunikation.UnnormValue(param)

			param.fParMax = param.fOriginalParMax
			param.fParMin = param.fOriginalParMin

			Kommunikation.NormValue(param, False)

			Return param.fValue
		End If
		Return param.fValue
	End Function

	''' <summary>
	''' The inverse of ConvertValueToOrigin: takes a value in the original range and returns it in
	''' the current range.
	''' </summary>
	Private Function RestoreValueFromOrigin(ByVal value As Double, ByVal parameterNumber As Integer, Optional ByVal param As HwParameters.Parameter = Nothing) As Double

		Dim wParam As HwParameters.Parameter = New Kommunikation.Parameter

		' When a parameter is passed, its fields are copied into a new object, so the caller's
		' parameter is not changed by the conversion below.
		If param IsNot Nothing Then
			wParam.fNk = param.fNk
			wParam.lNumber = param.lNumber
			wParam.sFormat = param.sFormat
			wParam.fParMin = param.fParMin
			wParam.fParMax = param.fParMax
			wParam.fIntMin = param.fIntMin
			wParam.fIntMax = param.fIntMax
			wParam.lUnValue = param.lUnValue
			wParam.fValue = param.fValue
			wParam.fOriginalParMin = param.fOriginalParMin
			wParam.fOriginalParMax = param.fOriginalParMax
		Else
			wParam = If(Params.GetParamInfo(Kommunikation.sParams, parameterNumber), New Kommunikation.Parameter).Copy()
		End If

		' Same rule as in ConvertValueToOrigin: if lNumber equals Nothing, the value passes
		' through unchanged.
		If wParam.lNumber = Nothing Then
			Return value
		End If

		wParam.fValue = value
		If Definitionen.bParamUnitAngloAmerican And ((wParam.fParMax <> wParam.fOriginalParMax) Or (wParam.fParMin <> wParam.fOriginalParMin)) Then

			' The current limits are saved so they can be restored after UnnormValue has worked
			' with the original ones; the order is the reverse of ConvertValueToOrigin.
			Dim fParMin As Double = wParam.fParMin
			Dim fParMax As Double = wParam.fParMax
			wParam.fParMax = wParam.fOriginalParMax
			wParam.fParMin = wParam.fOriginalParMin

			Kommunikation.UnnormValue(wParam)

			wParam.fParMax = fParMax
			wParam.fParMin = fParMin

			Kommunikation.NormValue(wParam, False)

			Return wParam.fValue
		End If
		Return wParam.fValue
	End Function

	''' <summary>
	''' Copies the dashboard parameter into a Kommunikation.Parameter, lets Params.MakeNewUnit
	''' recompute its unit, then writes the results back into the same object and returns it.
	''' </summary>
	Public Function MakeNewUnit(ByVal paramForDashboard As HwParameters.Parameter) As HwParameters.Parameter
		Dim varParams As New Kommunikation.Parameter

		If paramForDashboard IsNot Nothing Then
			With paramForDashboard
				varParams.fNk = .fNk
				varParams.lNumber = .lNumber
				varParams.sFormat = .sFormat
				varParams.fParMin = .fParMin
				varParams.fParMax = .fParMax
				varParams.fIntMin = .fIntMin
				varParams.fIntMax = .fIntMax
				varParams.lUnValue = .lUnValue
				varParams.sUnit = .sUnit
				varParams.sOriginalUnit = .sOriginalUnit
				varParams.fValue = .fValue
				varParams.fOriginalParMin = .fOriginalParMin
				varParams.fOriginalParMax = .fOriginalParMax
				Params.MakeNewUnit(varParams, False)
			End With
		End If

		' Writes the recomputed unit, format, limits and value into the caller's object;
		' fOriginalParMin and fOriginalParMax are read but not written back.
		With paramForDashboard
			.fNk = varParams.fNk
			.lNumber = varParams.lNumber
			.sUnit = varParams.sUnit
			.sOriginalUnit = varParams.sOriginalUnit
			.sFormat = varParams.sFormat
			.fParMin = varParams.fParMin
			.fParMax = varParams.fParMax
			.fIntMin = varParams.fIntMin
			.fIntMax = varParams.fIntMax
			.lUnValue = varParams.lUnValue
			.fValue = varParams.fValue
		End With
		Return paramForDashboard
	End Function

	''' <summary>
	''' Decides how the window opens: a CurrentFile containing ".dsh" is loaded and version-checked,
	''' anything else starts a new flow.
	''' </summary>
	Private Sub Version()

		' Contains, not EndsWith, so any path containing ".dsh" anywhere is loaded.
		If Not (Dashboard.Global.CurrentFile.Length = 0) And Dashboard.Global.CurrentFile.Contains(".dsh") Then

			Dashboard.Global.VersionDB = ConfigPackager.LoadConfigDBFile(Dashboard.Global.CurrentFile)
			' A file that fails to load gets a fresh VersionDB, an Invalid status and the dialog
			' with isOldFile True.
			If IsNothing(Dashboard.Global.VersionDB) Then
				UpdateVersion(True)
				frmDash.VersionStatus = ConfigPackager.VersionStatus.Invalid
				showBeforeOpenFile(True)
			Else
				' A hardware value of 0 in the file is replaced by the connected hardware, so that
				' part of the comparison matches.
				If Dashboard.Global.VersionDB.lHardware = 0 Then
					Dashboard.Global.VersionDB.lHardware = Kommunikation.sVersion.lHardware
				End If
				frmDash.VersionStatus = ConfigPackager.checkVersions(Dashboard.Global.VersionDB.lHardware, Kommunikation.sVersion.lHardware, Dashboard.Global.VersionDB.sSoftwareVersionName, Definitionen.sProperties.sSoftwareVersionName, Dashboard.Global.VersionDB.SoftwareVersionNamePrevious)
				' Only an Ok status opens the file directly; any other status goes through the
				' dialog with isOldFile False.
				If frmDash.VersionStatus = ConfigPackager.VersionStatus.Ok Then
					frmDash.OpenActions = WinDashboard.HelperControls.Enums.OpenAction.Show
					frmDash.Show()
				Else
					showBeforeOpenFile(False)
				End If
			End If

		Else
			' No usable file: the window opens on a new flow.
			frmDash.OpenActions = WinDashboard.HelperControls.Enums.OpenAction.NewFLow
			frmDash.Show()
		End If

	End Sub

	''' <summary>
	''' Asks the user how to proceed with a file that could not be opened directly, modal over the
	''' main form.
	''' </summary>
	Private Sub showBeforeOpenFile(bIsOldFile As Boolean)
		Dim frmBeforeOpen As New WinDashboard.PropertyForms.FrmBeforeOpenFile
		frmBeforeOpen.isOldFile = bIsOldFile
        frmBeforeOpen.fileName = Dashboard.Global.CurrentFile
        frmBeforeOpen.ShowDialog(gfrmMain)
		If frmBeforeOpen.DialogResult = DialogResult.OK Then
			frmDash.OpenActions = frmBeforeOpen.ChooseAction
			' Browse leads to the file dialog, which may call Version again; any other chosen
			' action shows the window with that action.
			If frmDash.OpenActions = WinDashboard.HelperControls.Enums.OpenAction.Browse Then
				OpenFileDialog()
			Else
				frmDash.Show()
			End If
		Else
			' On cancel the window is dropped before it is ever shown; removing the FormClosed
			' handler first means its cleanup never runs for this instance.
			RemoveHandler frmDash.FormClosed, AddressOf frmDash_FormClosed
			frmDash = Nothing
		End If
		frmBeforeOpen.Dispose()
	End Sub

	''' <summary>
	''' Lets the user pick another .dsh file; OK reruns Version, so the flow can repeat through
	''' showBeforeOpenFile until a file opens, another action is chosen or the user cancels.
	''' </summary>
	Private Sub OpenFileDialog()

		Dim dlgOpenFile As New System.Windows.Forms.OpenFileDialog()

		With dlgOpenFile
			.CheckFileExists = True
			.CheckPathExists = True
			.DefaultExt = ".dsh"
			.Filter = "Dashboard (*.dsh)|*.dsh"
			.FileName = ""
			' Starts in the folder of the current file, or in the Dashboard folder under the
			' application data path when there is none.
			If Not String.IsNullOrEmpty(Dashboard.Global.CurrentFile) Then
				.InitialDirectory = IO.Path.GetDirectoryName(Dashboard.Global.CurrentFile)
			Else
				.InitialDirectory = Definitionen.sApplicationDataPath & "\Dashboard\"
			End If
			If .ShowDialog() = DialogResult.OK Then
                Dashboard.Global.CurrentFile = .FileName
                Version()
            Else
                ' Cancel drops the window the same way as in showBeforeOpenFile.
                RemoveHandler frmDash.FormClosed, AddressOf frmDash_FormClosed
                frmDash = Nothing
            End If
		End With
		dlgOpenFile.Dispose()
	End Sub

    ''' <summary>
    ''' Called by the dashboard when the user edits a value; the write reaches the device only when
    ''' the parameter's level is within the maximum level for the dongle access mode.
    ''' </summary>
    Public Sub onDashBoardParameterChange(p As HwParameters.Parameter, Optional ByVal sValue As String = Nothing)
		If p.wLevel <= Hardlock.GetMaxLevel(Definitionen.wDongleAccessMode) Then
			' Text parameters whose number equals lFieldRefNumber are written as text from sValue;
			' all others use fValue and the dashboard's window handle.
			If p.bText AndAlso p.lNumber = p.lFieldRefNumber Then
				SetTextValue(p.lNumber, sValue, 0)
			Else
				SetValue(p.lNumber, p.fValue, frmDash.Handle.ToInt32)
			End If
		Else
			' Without access, the parameter is sent back to the dashboard instead of being
			' written.
			Dashboard.Global.MainParameters.UpdateToDashboard(p)
		End If
    End Sub

    ''' <summary>
    ''' Rebuilds the dashboard's communication sets from the parameters on the active pages; does
    ''' nothing while offline.
    ''' </summary>
    Public Sub onDashBoardSetChange()
        Try

            'Wieder löschen, wenn Dashboard geschlossen.

            If bOnline Then
                Dim j, k As Short

                ' The first call creates one set; later calls stop and empty every existing set
                ' but keep their numbers for reuse.
                If IsNothing(wDashboardSetNumber) Then
                    ReDim wDashboardSetNumber(0)
                    wDashboardSetNumber(0).wSetNumber = Kommunikation.GetNewSetNumber
                    ReDim wDashboardSetNumber(0).lMeasureParam(0)
                    wDashboardSetNumber(0).wMeasureParamIndex = 0
                Else
                    For k = 0 To UBound(wDashboardSetNumber)
                        Kommunikation.ClearSetComm(wDashboardSetNumber(k).wSetNumber, False)
                        ReDim wDashboardSetNumber(k).lMeasureParam(0)
                        wDashboardSetNumber(k).wMeasureParamIndex = 0
                    Next
                End If

                ' Flags are reset before the rebuild, so a failure leaves bDashBoardSet False and
                ' DashboardLoop idle.
                bDashBoardSet = False
                bDashBoardRemakeSet = False

                For Each strPageId As String In Dashboard.Global.CurrentPagesId
                    If strPageId IsNot Nothing Then
                        ' Count is used as a Boolean: any nonzero count is True.
                        If Params.sParamClass.ActivePageParameters(strPageId).Count Then
                            For Each p As HwParameters.ParameterLight In Params.sParamClass.ActivePageParameters(strPageId)
                                ' Only parameters with wListNumber 1 enter the sets.
                                If p.wListNumber = 1 Then
                                    ' j starts at 0 and moves on once the current set reports a
                                    ' length of 20 or more, reusing an existing set or appending a
                                    ' new one. If each AddToSet raises wSetLength by one, 45 such
                                    ' parameters give sets of 20, 20 and 5.
                                    If sSet(wDashboardSetNumber(j).wSetNumber).wSetLength >= 20 Then
                                        j += 1
                                        If UBound(wDashboardSetNumber) < j Then
                                            ReDim Preserve wDashboardSetNumber(j)
                                            wDashboardSetNumber(j).wSetNumber = Kommunikation.GetNewSetNumber()
                                            ReDim wDashboardSetNumber(j).lMeasureParam(0)
                                            wDashboardSetNumber(j).wMeasureParamIndex = 0
                                        End If
                                    End If
                                    With wDashboardSetNumber(j)
                                        Kommunikation.AddToSet(p.lNumber, .wSetNumber)
                                        ' Grows the list by one so slot 0 stays the placeholder.
                                        ReDim Preserve .lMeasureParam(UBound(.lMeasureParam) + 1)
                                        .lMeasureParam(UBound(.lMeasureParam)) = p.lNumber
                                    End With
                                End If
                            Next
                        End If
                    End If
                Next

                ' Only non-empty sets are started; sets left empty from an earlier, larger rebuild
                ' stay cleared, and bDashBoardSet becomes True if any set started.
                For k = 0 To UBound(wDashboardSetNumber)
                    If sSet(wDashboardSetNumber(k).wSetNumber).wSetLength > 0 Then
                        Kommunikation.MakeSetComm(wDashboardSetNumber(k).wSetNumber)
                        bDashBoardSet = True
                    End If
                Next
            End If

        Catch ex As Exception
            ' Errors are shown as full exception text and leave the flags as they were at that
            ' point.
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

	''' <summary>
	''' Reacts to communication events for the open dashboard.
	''' </summary>
	Public Sub frmDash_ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		Select Case eStatus
			Case Kommunikation.eCommStatus.eVersionChange
				Dim bCloseFrmDash As Boolean = True
				' Closing runs frmDash_FormClosed, which releases the sets and sets frmDash to
				' Nothing.
				frmDash.Close()
				'Beim öffnen der Geräte sollen die FrmDash gelöscht sein.
				Exit Sub

			Case Kommunikation.eCommStatus.eParamsChanged

				If lParamChangeNumber > 0 Then

					' The extra handling applies only when the changed parameter is the first item
					' of GetParSwitchPreUserConf, user engine configuration is supported and
					' accessible, and some active page shows parameter 9.
					If lParamChangeNumber = Params.GetParSwitchPreUserConf.Item1 AndAlso Params.IsSupportUserEngineConf Then
						If Params.IsEngineConfigAccessible Then
							If Params.sParamClass.ActivePageParameters.Values.Where(Function(y) Enumerable.Count(y, Function(par) par.lNumber = 9) > 0).Count > 0 Then
								Dim possibleValues As System.Collections.ObjectModel.Collection(Of KeyValuePair(Of Integer, String)) = Params.sParamClass.ParameterCollection.Where(Function(x) x.lNumber = 9).ElementAtOrDefault(0).ParPossibleValues
								If possibleValues IsNot Nothing Then
									' TakeWhile counts only leading entries, so the list is
									' rebuilt only when its first entry contains "t/"; new entries
									' use the firing order, "t/" and the firing angle.
									If possibleValues.TakeWhile(Function(x) x.Value.Contains("t/")).Count > 0 Then

										possibleValues.Clear()
										Params.GetEngineConfigVers()
										For i As Integer = 0 To Definitionen.sEngineConfigs.Count - 1
											possibleValues.Add(New KeyValuePair(Of Integer, String)(Definitionen.sEngineConfigs.Item(i).wConfigNum, Definitionen.sEngineConfigs.Item(i).sFiringOrder & "t/" & Definitionen.sEngineConfigs.Item(i).sFiringAngle))
										Next
										Params.sParamClass.ParameterCollection.Where(Function(x) x.lNumber = 9).ElementAtOrDefault(0).ParPossibleValues = possibleValues
										frmDash.UpdateAllValues(Params.sParamClass.ParameterCollection.Where(Function(x) x.lNumber = 9).ElementAtOrDefault(0))
									End If
								End If
								' A Yes answer saves the parameters and then resets the control
								' unit.
								If (MainModule.NORROLIXMsgBox(Definitionen.sLanguage(1109) & vbNewLine & Definitionen.sLanguage(591),
														 MsgBoxStyle.Question + MsgBoxStyle.YesNo, Definitionen.sLanguage(1105), -1) = MsgBoxResult.Yes) Then
									MainModule.SaveParameter(False)
									MainModule.ResetControlUnit(True, "", "")
								End If
							End If
						End If
					End If

					' Whatever happened above, a changed parameter shown on any active page is
					' pushed to the dashboard.
					If Params.sParamClass.ActivePageParameters.Values.Where(Function(y) Enumerable.Count(y, Function(par) par.lNumber = lParamChangeNumber) > 0).Count > 0 Then
						Dashboard.Global.MainParameters.UpdateToDashboard(Params.sParamClass.Get(lParamChangeNumber))
					End If

				End If
				Exit Sub

			' VB cases do not fall through: this case and eChangeToOffline do nothing, and only
			' eChangeToOnline rebuilds the sets.
			Case Kommunikation.eCommStatus.eVersionChangeParamsLoaded
			Case Kommunikation.eCommStatus.eChangeToOffline
			Case Kommunikation.eCommStatus.eChangeToOnline
				onDashBoardSetChange()
			Case Kommunikation.eCommStatus.eParamAccessChange
				' The access flag is copied again and the form rechecks what it allows.
				Dashboard.Global.bFullAccess = bFullAccess
				frmDash.CheckAccess()
		End Select
	End Sub

	''' <summary>
	''' Stops all dashboard sets and marks them for rebuild; bDashBoardSet stays True, so the next
	''' DashboardLoop call rebuilds them through onDashBoardSetChange.
	''' </summary>
	Public Sub StopDashboardSet()
		Dim k As Short
		For k = 0 To UBound(wDashboardSetNumber)
			Kommunikation.ClearSetComm(wDashboardSetNumber(k).wSetNumber, False)
		Next
		bDashBoardRemakeSet = True
	End Sub

	''' <summary>
	''' One polling pass per call, handling every non-empty set as a whole set or one parameter at a
	''' time depending on bSetOrParam.
	''' </summary>
	Public Sub DashboardLoop()
		Try
			If bDashBoardSet Then
				If bDashBoardRemakeSet Then
					onDashBoardSetChange()
				End If

				Dim k, j As Short

				For k = 0 To UBound(wDashboardSetNumber)
					With wDashboardSetNumber(k)
						If sSet(.wSetNumber).wSetLength > 0 Then
							' For whole sets, the values currently in sParamClass are pushed
							' between StartSet and ReadSet.
							If sParamSet(.wSetNumber).bSetOrParam Then
								StartSet(.wSetNumber)
								' In edit mode values are still read but not pushed to the
								' dashboard.
								If Not Dashboard.Global.IsEditMode Then
									For j = 1 To UBound(.lMeasureParam)
										If sParamClass.NumberExist(.lMeasureParam(j)) Then
											Dashboard.Global.MainParameters.UpdateToDashboard(sParamClass.Get(.lMeasureParam(j)))
										End If
									Next
								End If
								ReadSet(.wSetNumber)
							Else
								' Takes the next ten numbers round-robin. With lMeasureParam {0,
								' a, b, c} and the index at 2, arrNum becomes c, a, b, c, a, b, c,
								' a, b, c and the index ends at 3; short lists repeat entries.
								If sGovernor.bGetManyParamsCommand Then
									Dim arrNum(9) As Integer
									For j = 0 To 9
										.wMeasureParamIndex += 1
										If (.wMeasureParamIndex > UBound(.lMeasureParam)) Then
											.wMeasureParamIndex = 1
										End If
										arrNum(j) = .lMeasureParam(.wMeasureParamIndex)
									Next
									GetManyValues(arrNum, True)
									If Not Dashboard.Global.IsEditMode Then
										For j = 0 To 9
											Dashboard.Global.MainParameters.UpdateToDashboard(sParamClass.Get(arrNum(j)))
										Next
									End If
								Else
									' Without the multi-value command, each call reads a single
									' parameter per set and advances the cursor, wrapping to 1.
									.wMeasureParamIndex += 1
									If (.wMeasureParamIndex > UBound(.lMeasureParam)) Then
										.wMeasureParamIndex = 1
									End If
									GetValue(.lMeasureParam(.wMeasureParamIndex), False)

									If Not Dashboard.Global.IsEditMode Then
										Dashboard.Global.MainParameters.UpdateToDashboard(sParamClass.Get(.lMeasureParam(.wMeasureParamIndex)))
									End If
								End If
							End If
						End If
					End With
				Next
			End If
		Catch ex As Exception
			' Errors are reported as a message box and the pass ends.
			MsgBox(ex.Message)
		End Try
	End Sub

	''' <summary>
	''' Recreates both name lists on each call; they stay empty unless bVersionInit is set.
	''' </summary>
	Private Sub MakeFuncNamesList()
		Params.sParamClass.FunctionNamesCurve = New System.Collections.ObjectModel.Collection(Of String)
		Params.sParamClass.FunctionNamesMap = New System.Collections.ObjectModel.Collection(Of String)
		If bVersionInit Then
			Dim k As Short
			If UBound(sCurveLink) > 0 Then
				' Entries are read from index 1 to UBound, formatted as "name;index"; with UBound
				' 3 the loop adds elements 1, 2 and 3 and skips slot 0.
				For k = 0 To UBound(sCurveLink) - 1
					Params.sParamClass.FunctionNamesCurve.Add(sCurveLink(k + 1).sName & ";" & sCurveLink(k + 1).sIndex)
				Next
			End If
			If UBound(sMapLink) > 0 Then
				For k = 0 To UBound(sMapLink) - 1
					Params.sParamClass.FunctionNamesMap.Add(sMapLink(k + 1).sName & ";" & sMapLink(k + 1).sIndex)
				Next
			End If
		End If
	End Sub

	''' <summary>
	''' Rebuilds the parameter class; the dashboard's reference is replaced only while a window
	''' exists.
	''' </summary>
	Public Sub UpdateParamClass()
		Try
			Params.MakeParamClass()
            If frmDash IsNot Nothing Then
                Dashboard.Global.MainParameters = Params.sParamClass
            End If
        Catch ex As Exception
			MessageBox.Show(ex.ToString())

		End Try
	End Sub

	''' <summary>
	''' A full update replaces VersionDB with fresh settings; every call refreshes hardware and
	''' software data, the four access types and the base menu list.
	''' </summary>
	Public Sub UpdateVersion(ByVal isFullUpdate As String)
		Try
			If isFullUpdate Then
				Dashboard.Global.VersionDB = New ConfigPackager
				Dashboard.Global.VersionDB.AllowTypeComm(0) = True
				Dashboard.Global.VersionDB.DongleId = CInt(Hardlock.GetIdentifier().ToString())
				Dashboard.Global.VersionDB.Title = "Dashboard title "
				Dashboard.Global.VersionDB.sSwVersion.lCustomer = Definitionen.sProperties.sSwVersion.lCustomer
				Dashboard.Global.VersionDB.sSwVersion.lVariant = Definitionen.sProperties.sSwVersion.lVariant
				Dashboard.Global.VersionDB.sSwVersion.lChangeIndex = Definitionen.sProperties.sSwVersion.lChangeIndex
			End If
			Dashboard.Global.VersionDB.lHardware = Kommunikation.sVersion.lHardware
			Dashboard.Global.VersionDB.sSoftwareVersionName = Definitionen.sProperties.sSoftwareVersionName
			frmDash.currentSW = Definitionen.sProperties.sSoftwareVersionName
			frmDash.currentHW = Kommunikation.sVersion.lHardware
			' Four slots (0 to 3) are created only when the array is missing; an existing array is
			' reused and overwritten.
			If Dashboard.Global.VersionDB.NoDongleHWAccess Is Nothing Then
				ReDim Dashboard.Global.VersionDB.NoDongleHWAccess(3)
			End If
			Dashboard.Global.VersionDB.NoDongleHWAccess(0) = Definitionen.sProperties.lHWAccessType(0)
			Dashboard.Global.VersionDB.NoDongleHWAccess(1) = Definitionen.sProperties.lHWAccessType(1)
			Dashboard.Global.VersionDB.NoDongleHWAccess(2) = Definitionen.sProperties.lHWAccessType(2)
			Dashboard.Global.VersionDB.NoDongleHWAccess(3) = Definitionen.sProperties.lHWAccessType(3)

			FillBaseMenu()

		Catch ex As Exception
			MessageBox.Show(ex.ToString())
		End Try
	End Sub

	''' <summary>
	''' Writes the embedded resource named sFileName as a .dsh file into the temp folder,
	''' overwriting any earlier copy, points CurrentFile at it and reloads an open window.
	''' </summary>
	Public Sub SetPackagerFile(ByVal sFileName As String)
		My.Computer.FileSystem.WriteAllBytes(My.Computer.FileSystem.SpecialDirectories.Temp & "\" & sFileName & ".dsh", CType(My.Resources.ResourceManager.GetObject(sFileName), Byte()), False)
		Dashboard.Global.CurrentFile = My.Computer.FileSystem.SpecialDirectories.Temp & "\\" & sFileName & ".dsh"
		If frmDash IsNot Nothing Then
			frmDash.ReloadDashboard()
		End If
	End Sub

	''' <summary>
	''' Names of main-menu entries counted as base items; addMenuItem looks names up here to set
	''' IsBase.
	''' </summary>
	Private BaseMenu As List(Of DBMenuItem)

	''' <summary>
	''' Rebuilds the list from scratch: top menus get an empty ParentName and their items the top
	''' menu's name. MenuGrafik has no entries here, so its items never count as base.
	''' </summary>
	Private Sub FillBaseMenu()
		BaseMenu = New List(Of DBMenuItem)
		'FILE
		Dim itemFile As New DBMenuItem

		itemFile.Name = gfrmMain.MenuFile.Name
		itemFile.ParentName = ""
		itemFile.IsBase = True
		BaseMenu.Add(itemFile)

		itemFile = New DBMenuItem

		itemFile.Name = gfrmMain.MenuItemLoadParam.Name
		itemFile.ParentName = gfrmMain.MenuFile.Name
		itemFile.IsBase = True
		BaseMenu.Add(itemFile)

		itemFile = New DBMenuItem

		itemFile.Name = gfrmMain.MenuItemSaveAll.Name
		itemFile.ParentName = gfrmMain.MenuFile.Name
		itemFile.IsBase = True
		BaseMenu.Add(itemFile)

		itemFile = New DBMenuItem

		itemFile.Name = gfrmMain.MenuItemLoadProg.Name
		itemFile.ParentName = gfrmMain.MenuFile.Name
		itemFile.IsBase = True
		BaseMenu.Add(itemFile)

		itemFile = New DBMenuItem

		itemFile.Name = gfrmMain.MenuItemUnload.Name
		itemFile.ParentName = gfrmMain.MenuFile.Name
		itemFile.IsBase = True
		BaseMenu.Add(itemFile)

		'Parameter
		Dim itemParameter As New DBMenuItem

		itemParameter.Name = gfrmMain.MenuRegler.Name
		itemParameter.ParentName = ""
		itemParameter.IsBase = True
		BaseMenu.Add(itemParameter)

		itemParameter = New DBMenuItem
		itemParameter.Name = gfrmMain.MenuItemStartStopComm.Name
		itemParameter.ParentName = gfrmMain.MenuRegler.Name
		itemParameter.IsBase = True
		BaseMenu.Add(itemParameter)

		itemParameter = New DBMenuItem
		itemParameter.Name = gfrmMain.MenuItemOffline.Name
		itemParameter.ParentName = gfrmMain.MenuRegler.Name
		itemParameter.IsBase = True
		BaseMenu.Add(itemParameter)

		itemParameter = New DBMenuItem
		itemParameter.Name = gfrmMain.MenuItemChangePin.Name
		itemParameter.ParentName = gfrmMain.MenuRegler.Name
		itemParameter.IsBase = True
		BaseMenu.Add(itemParameter)

		itemParameter = New DBMenuItem
		itemParameter.Name = gfrmMain.MenuItemResetControlUnit.Name
		itemParameter.ParentName = gfrmMain.MenuRegler.Name
		itemParameter.IsBase = True
		BaseMenu.Add(itemParameter)
		itemParameter = New DBMenuItem
		itemParameter.Name = gfrmMain.MenuItemGovernorInfo.Name
		itemParameter.ParentName = gfrmMain.MenuRegler.Name
		itemParameter.IsBase = True
		BaseMenu.Add(itemParameter)

		'Fehler
		Dim itemError As New DBMenuItem

		itemError.Name = gfrmMain.MenuError.Name
		itemError.ParentName = ""
		itemError.IsBase = True
		BaseMenu.Add(itemError)

		itemError = New DBMenuItem
		itemError.Name = gfrmMain.MenuItemCurrentErrors.Name
		itemError.ParentName = gfrmMain.MenuError.Name
		itemError.IsBase = True
		BaseMenu.Add(itemError)

		itemError = New DBMenuItem
		itemError.Name = gfrmMain.MenuItemStoredErrors.Name
		itemError.ParentName = gfrmMain.MenuError.Name
		itemError.IsBase = True
		BaseMenu.Add(itemError)

		itemError = New DBMenuItem
		itemError.Name = gfrmMain.MenuItemClearError.Name
		itemError.ParentName = gfrmMain.MenuError.Name
		itemError.IsBase = True
		BaseMenu.Add(itemError)

		itemError = New DBMenuItem
		itemError.Name = gfrmMain.MenuItemEraseError.Name
		itemError.ParentName = gfrmMain.MenuError.Name
		itemError.IsBase = True
		BaseMenu.Add(itemError)

		'Options
		Dim itemOption As New DBMenuItem

		itemOption.Name = gfrmMain.MenuOptions.Name
		itemOption.ParentName = ""
		itemOption.IsBase = True
		BaseMenu.Add(itemOption)

		itemOption = New DBMenuItem

		itemOption.Name = gfrmMain.MenuItemOptions.Name
		itemOption.ParentName = gfrmMain.MenuOptions.Name
		itemOption.IsBase = True
		BaseMenu.Add(itemOption)

		'Info
		Dim itemHelp As New DBMenuItem

		itemHelp.Name = gfrmMain.MenuInfo.Name
		itemHelp.ParentName = ""
		itemHelp.IsBase = True
		BaseMenu.Add(itemHelp)

		itemHelp = New DBMenuItem()
		itemHelp.Name = gfrmMain.MenuItemHelpTopicID.Name
		itemHelp.ParentName = gfrmMain.MenuInfo.Name
		itemHelp.IsBase = True
		BaseMenu.Add(itemHelp)

		itemHelp = New DBMenuItem
		itemHelp.Name = gfrmMain.MenuItemManualFile.Name
		itemHelp.ParentName = gfrmMain.MenuInfo.Name
		itemHelp.IsBase = True
		BaseMenu.Add(itemHelp)

		itemHelp = New DBMenuItem
		itemHelp.Name = gfrmMain.MenuItemInfo.Name
		itemHelp.ParentName = gfrmMain.MenuInfo.Name
		itemHelp.IsBase = True
		BaseMenu.Add(itemHelp)

		itemHelp = New DBMenuItem

		itemHelp.Name = gfrmMain.MenuItemCheckForUpdate.Name
		itemHelp.ParentName = gfrmMain.MenuInfo.Name
		itemHelp.IsBase = True
		BaseMenu.Add(itemHelp)

		itemHelp = New DBMenuItem

		itemHelp.Name = gfrmMain.MenuItemSessionInfo.Name
		itemHelp.ParentName = gfrmMain.MenuInfo.Name
		itemHelp.IsBase = True
		BaseMenu.Add(itemHelp)

	End Sub

	''' <summary>
	''' Rebuilds Dashboard.Global.AllMenu from the live main menu in the order File, Regler, Grafik,
	''' Error, Options, Info, after making sure BaseMenu is filled.
	''' </summary>
	Public Sub FillMenuForDB()
		If BaseMenu Is Nothing Then
			FillBaseMenu()
		Else
			If BaseMenu.Count = 0 Then
				FillBaseMenu()
			End If
		End If
		Dashboard.Global.AllMenu = New List(Of DBMenuItemFull)

		addMenuItem(gfrmMain.MenuFile, Nothing)
		For Each item As ToolStripItem In gfrmMain.MenuFile.DropDownItems
			' Separators and other non-menu items are skipped by the type check.
			If TypeOf (item) Is ToolStripMenuItem Then
				addMenuItem(CType(item, ToolStripMenuItem), gfrmMain.MenuFile)
			End If
		Next

		addMenuItem(gfrmMain.MenuRegler, Nothing)
		For Each item As ToolStripItem In gfrmMain.MenuRegler.DropDownItems
			If TypeOf (item) Is ToolStripMenuItem Then
				addMenuItem(CType(item, ToolStripMenuItem), gfrmMain.MenuRegler)
				' Only MenuRegler is walked one level deeper, with its children recorded under
				' their submenu.
				For Each itemChild As ToolStripMenuItem In CType(item, ToolStripMenuItem).DropDownItems
					If TypeOf (item) Is ToolStripMenuItem Then
						addMenuItem(itemChild, CType(item, ToolStripMenuItem))
					End If
				Next
			End If
		Next

		addMenuItem(gfrmMain.MenuGrafik, Nothing)
		For Each item As ToolStripItem In gfrmMain.MenuGrafik.DropDownItems
			If TypeOf (item) Is ToolStripMenuItem Then
				addMenuItem(CType(item, ToolStripMenuItem), gfrmMain.MenuGrafik)
			End If
		Next

		addMenuItem(gfrmMain.MenuError, Nothing)
		For Each item As ToolStripItem In gfrmMain.MenuError.DropDownItems
			If TypeOf (item) Is ToolStripMenuItem Then
				addMenuItem(CType(item, ToolStripMenuItem), gfrmMain.MenuError)
			End If
		Next

		addMenuItem(gfrmMain.MenuOptions, Nothing)
		For Each item As ToolStripItem In gfrmMain.MenuOptions.DropDownItems
			If TypeOf (item) Is ToolStripMenuItem Then
				addMenuItem(CType(item, ToolStripMenuItem), gfrmMain.MenuOptions)
			End If
		Next

		addMenuItem(gfrmMain.MenuInfo, Nothing)
		For Each item As ToolStripItem In gfrmMain.MenuInfo.DropDownItems
			If TypeOf (item) Is ToolStripMenuItem Then
				addMenuItem(CType(item, ToolStripMenuItem), gfrmMain.MenuInfo)
			End If
		Next
	End Sub

	''' <summary>
	''' Records one menu entry with its mnemonic markers removed; entries whose text becomes empty
	''' are left out.
	''' </summary>
	Private Sub addMenuItem(ByVal menuItem As ToolStripMenuItem, ByVal parentItem As ToolStripMenuItem)
		Dim itemFile As New DBMenuItemFull
		itemFile = New DBMenuItemFull()
		itemFile.Text = menuItem.Text.Replace("&", "")
		itemFile.Name = menuItem.Name
		If parentItem Is Nothing Then
			itemFile.ParentName = ""
		Else
			itemFile.ParentName = parentItem.Name
		End If
		itemFile.Image = menuItem.Image
		' IsBase depends only on a name match in BaseMenu, so BaseMenu must be filled before this
		' runs.
		Dim dbItem As DBMenuItem = BaseMenu.Where(Function(x) x.Name = itemFile.Name).FirstOrDefault()
		If dbItem Is Nothing Then
			itemFile.IsBase = False
		Else
			itemFile.IsBase = True
		End If
		' Length is used as a Boolean: any nonzero length adds the entry.
		If itemFile.Text.Length Then
			Dashboard.Global.AllMenu.Add(itemFile)
		End If
	End Sub

	''' <summary>
	''' Refreshes the stored texts from the current main-menu texts, matched by Name; top menus are
	''' looked up and written directly, so FillMenuForDB must have added them first.
	''' </summary>
	Public Sub RenameMenu()
		If Dashboard.Global.AllMenu IsNot Nothing Then
			Dim item As ToolStripItem
			Dim itm As DBMenuItemFull
			itm = Dashboard.Global.AllMenu.Where(Function(x) x.Name = gfrmMain.MenuFile.Name).FirstOrDefault()
			itm.Text = gfrmMain.MenuFile.Text.Replace("&", "")
			' Only first-level items are refreshed; nested MenuRegler children keep their stored
			' text.
			For Each item In gfrmMain.MenuFile.DropDownItems
				Dim oDBSubItem As DBMenuItemFull = Dashboard.Global.AllMenu.Where(Function(x) x.Name = item.Name).FirstOrDefault()
				If oDBSubItem IsNot Nothing Then
					oDBSubItem.Text = item.Text.Replace("&", "")
				End If
			Next

			itm = Dashboard.Global.AllMenu.Where(Function(x) x.Name = gfrmMain.MenuRegler.Name).FirstOrDefault()
			itm.Text = gfrmMain.MenuRegler.Text.Replace("&", "")
			For Each item In gfrmMain.MenuRegler.DropDownItems
				Dim oDBSubItem As DBMenuItemFull = Dashboard.Global.AllMenu.Where(Function(x) x.Name = item.Name).FirstOrDefault()
				If oDBSubItem IsNot Nothing Then
					oDBSubItem.Text = item.Text.Replace("&", "")
				End If
			Next

			itm = Dashboard.Global.AllMenu.Where(Function(x) x.Name = gfrmMain.MenuGrafik.Name).FirstOrDefault()
			itm.Text = gfrmMain.MenuGrafik.Text.Replace("&", "")
			For Each item In gfrmMain.MenuGrafik.DropDownItems
				Dim oDBSubItem As DBMenuItemFull = Dashboard.Global.AllMenu.Where(Function(x) x.Name = item.Name).FirstOrDefault()
				If oDBSubItem IsNot Nothing Then
					oDBSubItem.Text = item.Text.Replace("&", "")
				End If
			Next

			itm = Dashboard.Global.AllMenu.Where(Function(x) x.Name = gfrmMain.MenuError.Name).FirstOrDefault()
			itm.Text = gfrmMain.MenuError.Text.Replace("&", "")
			For Each item In gfrmMain.MenuError.DropDownItems
				Dim oDBSubItem As DBMenuItemFull = Dashboard.Global.AllMenu.Where(Function(x) x.Name = item.Name).FirstOrDefault()
				If oDBSubItem IsNot Nothing Then
					oDBSubItem.Text = item.Text.Replace("&", "")
				End If
			Next

			itm = Dashboard.Global.AllMenu.Where(Function(x) x.Name = gfrmMain.MenuInfo.Name).FirstOrDefault()
			itm.Text = gfrmMain.MenuInfo.Text.Replace("&", "")
			For Each item In gfrmMain.MenuInfo.DropDownItems
				Dim oDBSubItem As DBMenuItemFull = Dashboard.Global.AllMenu.Where(Function(x) x.Name = item.Name).FirstOrDefault()
				If oDBSubItem IsNot Nothing Then
					oDBSubItem.Text = item.Text.Replace("&", "")
				End If
			Next

			itm = Dashboard.Global.AllMenu.Where(Function(x) x.Name = gfrmMain.MenuOptions.Name).FirstOrDefault()
			itm.Text = gfrmMain.MenuOptions.Text.Replace("&", "")
			For Each item In gfrmMain.MenuOptions.DropDownItems
				Dim oDBSubItem As DBMenuItemFull = Dashboard.Global.AllMenu.Where(Function(x) x.Name = item.Name).FirstOrDefault()
				If oDBSubItem IsNot Nothing Then
					oDBSubItem.Text = item.Text.Replace("&", "")
				End If
			Next


		End If

	End Sub

	''' <summary>
	''' Keeps what InitDashboard reads back (panel width, grid, recent documents), frees the
	''' dashboard's measurement sets and forgets the window, so the next Grafik > Dashboard opens a new
	''' one.
	''' </summary>
	Private Sub frmDash_FormClosed(sender As Object, e As FormClosedEventArgs)
		' Guards against a second run after frmDash was already dropped.
		If frmDash Is Nothing Then Exit Sub
		SetRegistry("DashBoard", "LPanelSize", frmDash.LeftPanelWidth)
		SetRegistry("DashBoard", "GridWidth", Dashboard.Global.RasterPixel)
		SetRegistry("DashBoard", "GridEnabled", Dashboard.Global.RasterActive)
		SetRegistry("DashBoard", "GridVisible", Dashboard.Global.RasterVisible)
		SetRegistry("DashBoard", "PanelButtonsMinimized", frmDash.isPanelButtonsMinimazed)
		' Writes at most five recent documents, matching the five keys InitDashboard reads; with
		' fewer, the higher keys keep their old values.
		For i As Integer = 0 To Math.Min(frmDash.RecentDocuments.Count, 5) - 1
			SetRegistry("DashBoard", "RecentDocuments" & CStr(i + 1), CStr(frmDash.RecentDocuments(i)))
		Next
		' Each set is released here, before the list is discarded.
		If wDashboardSetNumber IsNot Nothing Then
			For k As Integer = 0 To UBound(wDashboardSetNumber)
				Kommunikation.ClearSet(wDashboardSetNumber(k).wSetNumber, False)
			Next
		End If
		wDashboardSetNumber = Nothing
		bDashBoardSet = False
		' Handlers are removed before the reference is dropped, so the next InitDashboard starts
		' without them.
		RemoveHandler frmDash.FormClosed, AddressOf frmDash_FormClosed
		RemoveHandler frmDash.FormClosing, AddressOf frmDash_FormClosing
		frmDash = Nothing
	End Sub

End Module
