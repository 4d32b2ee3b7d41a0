' Shows the parameter values in sListPar next to the current parameters in sParams. From there the
' user can load all of them or only the selected ones, compare the two sets, and optionally send
' the PLC code held in sFilePLC. Load builds the label arrays, styles the five grids, restores
' column widths from the registry, fills grids 0 to 3 through SetParameters, and collects version
' mismatches in sMsg, which Activated shows once bFormIsLoaded is set. lListParIndex maps a
' sParams index to its sListPar position plus one, and the field and compare helpers look entries
' up through it. Row UserData in grids 0 to 3 is read as an sListPar position, with -1 marking
' grey reference rows, and column widths and window position are written back on close.
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports C1.Win.C1Command

Partial Friend Class frmParamLoad
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set to True only at the end of Load; until then Activated shows nothing and SetLanguageText
	''' skips the PLC headers.
	''' </summary>
	Private bFormIsLoaded As Boolean = False
	''' <summary>
	''' Number of the grid currently shown; a tab change hides FlxGrid_ with this number and shows
	''' the one matching the new tab.
	''' </summary>
	Private wOldTabIndex As Short
	''' <summary>
	''' Filled by SetVersions, shown once by Activated and then cleared, so the warning does not
	''' return on later activations.
	''' </summary>
	Private sMsg As String = ""

	Private mListViewItemClicked As System.Windows.Forms.ListViewItem
	''' <summary>
	''' Indexed by sParams index and holding the sListPar position plus one, so 0 means the
	''' parameter has no entry; e.g. sListPar(3).lIndex = 10 gives lListParIndex(10) = 4.
	''' </summary>
	Private lListParIndex() As Integer
    Private sCompareNameList() As String
    ''' <summary>
    ''' Reset to False on load; while True, Activated disables the form after any message.
    ''' </summary>
    Private bLoadParam As Boolean
    ''' <summary>
    ''' Slot 0 is created empty by ReDim (0), and the IndexOf test in SetRefParamInList only counts
    ''' hits above 0, so only appended numbers are matched.
    ''' </summary>
    Private sFieldRefNumber(0) As String ' entspricht den Nummern des Parameters
	''' <summary>
	''' Keeps Resize from laying out controls until Load has finished placing them.
	''' </summary>
	Private bFormLoad As Boolean = True
	''' <summary>
	''' Set when a unit in the file contains "?" and passed to the compare window as ShowAddon.
	''' </summary>
	Private bUnknownUnit As Boolean = False
	''' <summary>
	''' Column of the last completed sort, recorded in AfterSort and read by BeforeSort.
	''' </summary>
	Private iSortCol As Integer = 0

	''' <summary>
	''' Column widths and window position are stored before closing; an exception is only displayed,
	''' so the form still closes.
	''' </summary>
	Private Sub frmParamLoad_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			SaveIni()
			Files.IniSavePos(Me, "ParamLoad")
		Catch ex As System.Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
		If Me.Visible = True Then
			' The help file is reassigned every time the form becomes visible, so it follows the
			' current sHelpFile.
			Me.HelpProvider1.HelpNamespace = sHelpFile
		End If
	End Sub

	''' <summary>
	''' Builds a fresh compare window with only its header rows and lets CompareParams fill it in
	''' mode 0; cmdCompare does the same with mode 1.
	''' </summary>
	Private Sub cmdCompareSel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCompareSel.Click
		Try
			Cursor.Current = Cursors.WaitCursor
            gfrmCompareParams = New frmCompareParams
            gfrmCompareParams.flxCompare.Rows.Count = 1
            gfrmCompareParams.flxCompareNames.Rows.Count = 1
            CompareParams(0)
			gfrmCompareParams.ShowAddon = bUnknownUnit
			Cursor.Current = Cursors.Default
			' A count above 1 means at least one difference row was added below the header in
			' either grid.
			If gfrmCompareParams.flxCompare.Rows.Count > 1 Or gfrmCompareParams.flxCompareNames.Rows.Count > 1 Then
				' This form is made invisible through Opacity while the modal compare window is
				' open, then shown again.
				Me.Opacity = 0
				ShowModalWindow(gfrmCompareParams)
				Me.Opacity = 1
			Else
				' The form is disabled around the message box so it cannot be clicked meanwhile;
				' the unused compare window is closed first.
				Me.Enabled = False
				gfrmCompareParams.Close()
				NORROLIXMsgBox(sLanguage(523), 48, sLanguage(522), -1)
				Me.Enabled = True
			End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
    	End Try
	End Sub

	Private Sub frmParamLoad_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Try
			' All key handling is passed to the shared GlobalKeyHandler together with this form.
			GlobalKeyHandler(eventArgs, Me)
		Catch ex As System.Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Private Sub frmParamLoad_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Dim iControlIndex As Short = 0
			Dim aLblSoftware As System.Windows.Forms.Label
			Dim aLblHardware As System.Windows.Forms.Label
			' Gathers _lblSoftware_0, _lblSoftware_1, … into the lblSoftware control array until a
			' name is not found; SetVersions and SetLanguageText address these by index 0 to 2.
			Do
				aLblSoftware = CType(GetControlByName("_lblSoftware_" & iControlIndex, Me), System.Windows.Forms.Label)
				If Not IsNothing(aLblSoftware) Then
					lblSoftware.SetIndex(aLblSoftware, iControlIndex)
					iControlIndex += 1S
				Else
					Exit Do
				End If
			Loop

			iControlIndex = 0
			' Same collection for the hardware labels, restarting the index at 0.
			Do
                aLblHardware = CType(GetControlByName("_lblHardware_" & iControlIndex, Me), System.Windows.Forms.Label)
				If Not IsNothing(aLblHardware) Then
					lblHardware.SetIndex(aLblHardware, iControlIndex)
					iControlIndex += 1S
				Else
					Exit Do
				End If
			Loop

			' Without a saved position the form gets its default size 400 x 605, centred
			' horizontally on the main form and placed one third down.
			If Not Files.IniLoadPos(Me, "ParamLoad") Then
				Me.Width = 400
				Me.Height = 605
				Me.Left = (gfrmMain.Width - Me.Width) / 2
				Me.Top = (gfrmMain.Height - Me.Height) / 3
			End If
			' Minimum size equals the default size, so the layout done in Resize never has to
			' shrink below it.
			Me.MinimumSize = New Size(400, 605)
            bLoadParam = False
			SetLanguageText()
			Cursor.Current = Cursors.WaitCursor
			' Every grid, including the PLC grid FlxGrid_4, gets the common style before any data
			' is added.
			InitSevList(FlxGrid_0)
			InitSevList(FlxGrid_1)
			InitSevList(FlxGrid_2)
			InitSevList(FlxGrid_3)
            InitSevList(FlxGrid_4)
            ' Grid 0 starts as the only visible grid to match tab 0; the tab handler relies on
            ' wOldTabIndex naming the visible grid.
            wOldTabIndex = 0 'set to default
			FlxGrid_0.Visible = True
			FlxGrid_1.Visible = False
			FlxGrid_2.Visible = False
			FlxGrid_3.Visible = False
            FlxGrid_4.Visible = False
            cmdLoadSel.Enabled = False
			FlxGrid_0.BringToFront()
			' jetzt die Parameter Laden und Anzeigen
			LoadIni()
			' Field mask flags of all sParams entries are set before SetParameters fills the
			' grids.
			ToggleFieldsOn()
			' Fills the grids and lListParIndex; SetVersions then builds sMsg for Activated.
			SetParameters()
			SetVersions()
			' Resize events were ignored until now, so the layout is applied once explicitly.
			bFormLoad = False
			frmParamLoad_Resize(Nothing, Nothing)
            ' A PLC code size of zero hides the PLC controls and tab 4; otherwise the PLC grid is
            ' filled and its controls stay disabled while the PLC editor is active.
            If sFilePLC.CurrConfig.iCodeSize = 0 Then
                cmdPlcLoad.Visible = False
                chkLoadPLCCode.Visible = False
                tabParamLoad.TabPages(4).TabVisible = False
            Else
                chkLoadPLCCode.Visible = True
                cmdPlcLoad.Visible = True
                chkLoadPLCCode.Enabled = Not bPlcEditorActiv
                cmdPlcLoad.Enabled = Not bPlcEditorActiv
                FillPLCInfo()
            End If
            bFormIsLoaded = True
            Cursor.Current = Cursors.Default
            Me.ActiveControl = cmdLoadAll
            Me.Visible = True
            ' Activated may already have run while bFormIsLoaded was False, so it is called once
            ' here to show any version message.
            frmParamLoad_Activated(Nothing, Nothing)
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
	End Sub

	''' <summary>
	''' Applies the common look to one grid; FlxGrid_4 is recognised by name and gets a fixed
	''' three-column layout with sorting turned off.
	''' </summary>
	Private Sub InitSevList(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid)
		Try
			With sObj
				.BeginUpdate()
				.AllowEditing = False
				.SelectionMode = SelectionModeEnum.ListBox
				.AllowResizing = AllowResizingEnum.Columns
				.HighLight = HighLightEnum.WithFocus
				.Styles.Normal.Border.Style = bBorderStyle
				.Styles.Normal.Border.Color = SystemColors.ControlDark
                .Styles.EmptyArea.BackColor = SystemColors.Control
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                ' The grid line direction only matters when a border style is drawn at all.
                If bBorderStyle <> BorderStyleEnum.None Then .Styles.Normal.Border.Direction = wGridLines
                .FocusRect = FocusRectEnum.None
                ' With zebra colouring switched off, alternate rows take the normal back colour,
                ' so no striping appears.
                If bBackColorZebra Then
                    .Styles.Alternate.BackColor = ColorFromOle(lBackColorZebra)
                Else
                    .Styles.Alternate.BackColor = .BackColor
                End If
                ' This overrides the EmptyArea colour set above with the grid's own back colour.
                .Styles.EmptyArea.BackColor = sObj.BackColor
                .ScrollBars = ScrollBars.Both
				.ScrollOptions = ScrollFlags.AlwaysVisible
                .AutoSearch = AutoSearchEnum.FromTop
                .AutoSearchDelay = 1
                .Rows(0).Visible = True
                .DragMode = DragModeEnum.Manual
                .DropMode = DropModeEnum.None
                ' The parameter grids 0 to 3 have named columns such as "Value" and start sorted
                ' ascending on column 0; FlxGrid_4 has no such columns and only aligns its three
                ' columns.
                If .Name <> FlxGrid_4.Name Then
                    .ShowSortPosition = ShowSortPositionEnum.Ascending
                    .Sort(SortFlags.Ascending, 0)
                    .Cols("Value").TextAlign = TextAlignEnum.RightCenter
                    .Cols("Value").StyleNew.Trimming = Drawing.StringTrimming.EllipsisCharacter
                Else
                    .Cols(0).TextAlign = TextAlignEnum.LeftCenter
                    .Cols(1).TextAlign = TextAlignEnum.RightCenter
                    .Cols(2).TextAlign = TextAlignEnum.RightCenter
                    .Cols(0).TextAlignFixed = .Cols(0).TextAlign
                    .Cols(1).TextAlignFixed = .Cols(1).TextAlign
                    .Cols(2).TextAlignFixed = .Cols(2).TextAlign
                    .ShowSortPosition = ShowSortPositionEnum.None
                    .AllowSorting = AllowSortingEnum.None
                End If
                ' When online, grid 1 is drawn in the measured-parameter colour; BeforeMouseDown
                ' also turns off its highlight.
                If .Name = FlxGrid_1.Name And bOnline Then
                    .ForeColor = ColorFromOle(lMeasParamColor)
                Else
                    .ForeColor = SystemColors.WindowText
                End If
                .EndUpdate()
                .Refresh()
            End With
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Row 0 of the labels shows the versions from vGlobalHandOver, row 1 the ones from sVersion
	''' and sProperties; mismatches colour row 0 and add lines to sMsg.
	''' </summary>
	Private Sub SetVersions()
		Try
			' The format puts a literal dash before the last two digits and pads with two spaces,
			' e.g. 1203 gives "12-03  ".
			lblHardware(1).Text = Format(sVersion.lHardware, "0\-00  ")
			lblSoftware(1).Text = sProperties.sSoftwareVersionName & "  "
			lblHardware(0).Text = Format(Val(vGlobalHandOver(0)), "0\-00  ")

			Dim mySwVersion As SW_VersionStruct
			' Inputs longer than five characters use the two-digit middle group, e.g. 102030 gives
			' "10.20.30"; shorter ones use a one-digit middle group, e.g. 10203 gives "1.02.03".
			' The flag passed to GetSoftwareComponents follows the same split.
			If Len(Trim(vGlobalHandOver(1))) > 5 Then
				lblSoftware(0).Text = Format(Val(vGlobalHandOver(1)), "00\.00\.00  ")
				mySwVersion = GetSoftwareComponents(Val(vGlobalHandOver(1)), True)
            Else
                lblSoftware(0).Text = Format(Val(vGlobalHandOver(1)), "00\.0\.00  ")
                mySwVersion = GetSoftwareComponents(Val(vGlobalHandOver(1)), False)
            End If
			sMsg = ""
			' Equal customer, variant and change index leave the label normal. If only the change
			' index differs, the label is tinted and no message is added. If customer or variant
			' differ, the label turns red and a message line is added.
			If mySwVersion.lCustomer = sProperties.sSwVersion.lCustomer And mySwVersion.lVariant = sProperties.sSwVersion.lVariant And
			mySwVersion.lChangeIndex = sProperties.sSwVersion.lChangeIndex Then
                lblSoftware(0).BackColor = Me.BackColor
            Else
                If mySwVersion.lCustomer = sProperties.sSwVersion.lCustomer And mySwVersion.lVariant = sProperties.sSwVersion.lVariant Then
                    lblSoftware(0).BackColor = ColorFromOle(&HC0C0FF)
                Else
                    sMsg = sMsg & sLanguage(669) & vbCrLf
                    lblSoftware(0).BackColor = Color.Red
                End If
            End If

			' Hardware counts as different when the first two characters differ, or, on platforms
			' other than eXIOS, when the formatted texts differ at all. E.g. 1203 against 1205
			' shares "12", so it is red only off eXIOS.
			If LeftString(sVersion.lHardware.ToString, 2) <> LeftString(vGlobalHandOver(0).ToString, 2) OrElse
			(sProperties.eHwPlatform <> ePlatformTypes.eXIOS And lblHardware(0).Text <> lblHardware(1).Text) Then
                sMsg = sMsg & sLanguage(705) & vbCrLf
                lblHardware(0).BackColor = Color.Red
            Else
                lblHardware(0).BackColor = Me.BackColor
            End If
            ' Bits 1 and 2 of wGlobalHandOver each add their own message line, separated by a
            ' blank line from any version text already collected.
            If wGlobalHandOver > 0 Then
                If sMsg <> "" Then sMsg = sMsg & vbCrLf
                If (wGlobalHandOver And 1) > 0 Then sMsg = sMsg & sLanguage(31) & vbCrLf
                If (wGlobalHandOver And 2) > 0 Then sMsg = sMsg & sLanguage(1286) & vbCrLf
            End If
            ' The heading line is put in front only when at least one message was collected, so an
            ' empty sMsg stays empty and Activated shows nothing.
            If sMsg <> "" Then
                sMsg = sLanguage(1285) & vbCrLf & sMsg
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
		End Try
    End Sub

    ''' <summary>
    ''' Runs RowsCountChange with the same flags on parameter grids 0 to 3; the PLC grid is left
    ''' out.
    ''' </summary>
    Private Sub SortList()
        Dim iCnt As Short
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid
        oGrid = Nothing
        For iCnt = 0 To 3
            oGrid = Me.Controls("FlxGrid_" & iCnt.ToString)
            RowsCountChange(oGrid, True, False, False)
        Next
    End Sub
	''' <summary>
	''' Adds each sListPar entry to its grid through ParamInList and records its position plus one
	''' in lListParIndex; window painting is locked for the whole fill.
	''' </summary>
	Private Sub SetParameters()
		Dim lIndex As Integer
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid
		oGrid = Nothing
		Try
			ReDim lListParIndex(0)
            LockWindowUpdate(Me.Handle.ToInt32)
            ' Cleared so SetRefParamInList starts with no recorded reference numbers for this
            ' fill.
            ReDim sFieldRefNumber(0)
            For lIndex = 0 To sListPar.Count - 1
                ParamInList(lIndex)
                ' The map grows with ReDim Preserve to the largest lIndex seen, so indexes with no
                ' file entry keep 0.
                If sListPar(lIndex).lIndex > UBound(lListParIndex) Then ReDim Preserve lListParIndex(sListPar(lIndex).lIndex)
                lListParIndex(sListPar(lIndex).lIndex) = lIndex + 1
            Next
            SortList()
            LockWindowUpdate(0)
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
		End Try
    End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Same flow as cmdCompareSel_Click but fills the compare window with CompareParams mode 1.
	''' </summary>
	Private Sub cmdCompare_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCompare.Click
		Try
            Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
            Cursor.Current = Cursors.WaitCursor
            gfrmCompareParams = New frmCompareParams
            gfrmCompareParams.flxCompare.Rows.Count = 1
            gfrmCompareParams.flxCompareNames.Rows.Count = 1
            CompareParams(1)
            gfrmCompareParams.ShowAddon = bUnknownUnit
            Cursor.Current = Cursors.Default
            If gfrmCompareParams.flxCompare.Rows.Count > 1 Or gfrmCompareParams.flxCompareNames.Rows.Count > 1 Then
                Me.Opacity = 0
                ShowModalWindow(gfrmCompareParams)
                Me.Opacity = 1
            Else
                Me.Enabled = False
                gfrmCompareParams.Close()
                NORROLIXMsgBox(sLanguage(523), 48, sLanguage(522), -1)
                Me.Enabled = True
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Private Sub cmdInvert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInvert.Click
		Try
			InvertSelection()
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Sends the PLC code first when the file has code and the checkbox is ticked, passing False so
	''' no save prompt appears, then loads with LoadParams(1) and closes.
	''' </summary>
	Private Sub cmdLoadAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadAll.Click
		Try
            bDataSetFileOpen = True
            If sFilePLC.CurrConfig.iCodeSize > 0 And chkLoadPLCCode.Checked Then
                LoadPLCCode(False)
            End If
            LoadParams(1)
			Me.Close()
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Same order as cmdLoadAll_Click but loads with LoadParams(0).
	''' </summary>
	Private Sub cmdLoadSel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadSel.Click
		Try
			If sFilePLC.CurrConfig.iCodeSize > 0 And chkLoadPLCCode.Checked Then
                LoadPLCCode(False)
            End If
            LoadParams(0)
            Me.Close()
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Does nothing before Load finishes. After that it shows sMsg once with focus moved to
	''' Compare, or, with no message and a handover flag set, focuses Load selected.
	''' </summary>
	Private Sub frmParamLoad_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		Try
			If bFormIsLoaded Then
				If sMsg <> "" Then
					Me.Enabled = False
                    NORROLIXMsgBox(sMsg, 48, sLanguage(30), -1)
                    Me.Enabled = True
					sMsg = ""
					If cmdCompare.Enabled Then cmdCompare.Focus()
                Else
                    If wGlobalHandOver > 0 And cmdLoadSel.Enabled Then cmdLoadSel.Focus()
                End If
                If bLoadParam Then Me.Enabled = False
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Only eBitParamsShowChange is handled, by reformatting the value column; every other status
	''' and both optional arguments are ignored.
	''' </summary>
	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		Try
			Select Case eStatus
				Case Is = eCommStatus.eBitParamsShowChange
                    AllListValuesRebuild()
			End Select

		Catch ex As System.Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Applies fonts and language texts; "zzz" in two of the texts is replaced by language text
	''' 2330. Grid captions are set by column name, so the named columns must exist in grids 0 to 3.
	''' </summary>
	Public Sub SetLanguageText()
		Dim iCnt As Integer
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid
		Dim bFontStyle As System.Drawing.FontStyle
		oGrid = Nothing
		bFontStyle = FontStyle.Regular
		Try
			SetFormFont(Me, "")
			Me.Text = sLanguage(30)
            lblDatei.Text = sLanguage(153) & " "
            ToolTip1.SetToolTip(lblFileName, sFileDlg(eFileDlg.eLoadParam).sPath & sFileDlg(eFileDlg.eLoadParam).sFileName)
            ' The file name label is placed 5 pixels to the right of lblDatei and sized to the
            ' remaining tab width.
            lblFileName.Left = lblDatei.Left + lblDatei.Width + 5
			lblFileName.Width = tabParamLoad.Width - lblDatei.Width - 5
			lblFileName.Text = sFileDlg(eFileDlg.eLoadParam).sPath & sFileDlg(eFileDlg.eLoadParam).sFileName
			lblFile.Text = sLanguage(153)
			lblRegler.Text = sLanguage(154)
            lblHardware(2).Text = sLanguage(1188)
            lblSoftware(2).Text = sLanguage(1189)
            chkLoadPLCCode.Text = sLanguage(2317).Replace("zzz", sLanguage(2330))
            cmdCancel.Text = sLanguage(53)
			cmdLoadAll.Text = sLanguage(155)
			cmdLoadSel.Text = sLanguage(156)
			cmdInvert.Text = sLanguage(515)
			cmdCompare.Text = sLanguage(522)
			cmdCompareSel.Text = sLanguage(805)
            cmdPlcLoad.Text = sLanguage(2316).Replace("zzz", sLanguage(2330))
            tabParamLoad.TabPages(0).Text = sLanguage(3)
            tabParamLoad.TabPages(1).Text = sLanguage(4)
            tabParamLoad.TabPages(2).Text = sLanguage(5)
            tabParamLoad.TabPages(3).Text = sLanguage(6)
            tabParamLoad.TabPages(4).Text = sLanguage(2330)
            For iCnt = 0 To 3
				oGrid = Me.Controls("FlxGrid_" & iCnt)
				With oGrid
					.BeginUpdate()
					bFontStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
					.Font = New Font(sFont.sName, sFont.wSize, bFontStyle, GraphicsUnit.Point)
					.Cols("Number").Caption = sLanguage(548)
					.Cols("Name").Caption = sLanguage(549)
					.Cols("Value").Caption = sLanguage(550)
					.Cols("Unit").Caption = sLanguage(551)
					.Cols("Range").Caption = sLanguage(552)
					.Cols("Level").Caption = sLanguage(553)
					.EndUpdate()
				End With
			Next iCnt
            ' The PLC headers are only rewritten after Load, because FillPLCInfo writes them the
            ' first time.
            If tabParamLoad.TabPages(4).TabVisible And bFormIsLoaded Then
                FillPLCTableHeaders()
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Keeps fraFile at the bottom, lets the tab control fill the space above with a 10-pixel gap,
	''' and keeps equal side margins. Afterwards all five grids go through RowsCountChange again.
	''' </summary>
	Private Sub frmParamLoad_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim iCnt As Short
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        Try
            If bFormLoad = False Then
                fraFile.Top = Me.ClientSize.Height - fraFile.Height
                tabParamLoad.Height = fraFile.Top - 10
                tabPage1.Height = tabParamLoad.Height
                ' Grids are 4 pixels shorter than the tab page, and all five share the size of
                ' FlxGrid_0.
                FlxGrid_0.Height = tabPage1.Height - 4
                FlxGrid_1.Height = FlxGrid_0.Height
                FlxGrid_2.Height = FlxGrid_0.Height
                FlxGrid_3.Height = FlxGrid_0.Height
                FlxGrid_4.Height = FlxGrid_0.Height
                iCnt = Me.ClientSize.Width
                tabParamLoad.Width = iCnt - tabParamLoad.Left * 2
                tabPage1.Width = tabParamLoad.Width
                FlxGrid_0.Width = tabPage1.Width
                FlxGrid_1.Width = FlxGrid_0.Width
                FlxGrid_2.Width = FlxGrid_0.Width
                FlxGrid_3.Width = FlxGrid_0.Width
                FlxGrid_4.Width = FlxGrid_0.Width
                fraFile.Width = FlxGrid_0.Width
                lblFileName.Left = lblDatei.Left + lblDatei.Width + 5
                lblFileName.Width = tabParamLoad.Width - lblDatei.Width - 5
                lblFileName.Text = sFileDlg(eFileDlg.eLoadParam).sPath & sFileDlg(eFileDlg.eLoadParam).sFileName
                For iCnt = 0 To 4
                    oGrid = Me.Controls("FlxGrid_" & iCnt.ToString)
                    RowsCountChange(oGrid, True, False, False)
                Next iCnt
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the selection of every data row in grids 0 to 3. The selection buttons are disabled
    ''' first and re-enabled once any row ends up selected. Each grid's scroll position is kept.
    ''' </summary>
    Private Sub InvertSelection()
        Dim lRow As Integer
        Dim lTopRow As Integer
        Dim iCnt As Short
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        Try
            cmdLoadSel.Enabled = False
            cmdCompareSel.Enabled = False
            Cursor.Current = Cursors.WaitCursor
            For iCnt = 0 To 3
                ' When online, grid 1 is skipped by moving the counter on; the loop then visits 0,
                ' 2 and 3.
                If bOnline And iCnt = 1 Then iCnt += 1
                oGrid = Me.Controls("FlxGrid_" & iCnt)
                lTopRow = oGrid.TopRow
                ' RowsCountNotEmpty before and RowsCountChange after bracket the toggling, in the
                ' same pairing used around sorting and field toggling.
                RowsCountNotEmpty(oGrid, True)
                For lRow = 1 To oGrid.Rows.Count - 1
                    oGrid.Rows(lRow).Selected = Not oGrid.Rows(lRow).Selected
                    If oGrid.Rows(lRow).Selected And cmdLoadSel.Enabled = False Then
                        cmdLoadSel.Enabled = True
                        cmdCompareSel.Enabled = True
                    End If
                Next lRow
                RowsCountChange(oGrid, True, False, False)
                oGrid.TopRow = lTopRow
            Next iCnt
            Cursor.Current = Cursors.Default
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row to flxCompare when the sListPar entry differs from its sParams parameter in value
    ''' or unit, or carries an extract value. It also adds a row to flxCompareNames when the names
    ''' differ. The value check is skipped for parameters with wListNumber 1.
    ''' </summary>
    Private Sub SetInCompareList(ByVal lIndexInList As Integer)
        Dim iCnt As Integer
        Dim s As String
        Try
            With sParams(sListPar(lIndexInList).lIndex)
                If Not .wListNumber = 1 Then
                    ' The device value is formatted with its own sFormat and parsed back before
                    ' comparing. E.g. 1.234 with format "0.00" becomes 1.23 and equals a file
                    ' value of 1.23, so differences below display precision are ignored.
                    If TextToDouble(Format(.fValue, .sFormat)) <> sListPar(lIndexInList).fValue Or Not ParamUnitCompare(.sUnit, sListPar(lIndexInList).sUnit) Or sListPar(lIndexInList).sExtractValue <> "" Then
                        gfrmCompareParams.flxCompare.Rows.Count = gfrmCompareParams.flxCompare.Rows.Count + 1
                        iCnt = gfrmCompareParams.flxCompare.Rows.Count - 1
                        s = ""
                        ' Column 0 holds the parameter number right-aligned in
                        ' wParamNumberDisplayDigits + 1 characters, then the name.
                        gfrmCompareParams.flxCompare.SetData(iCnt, 0, RightString(Space(wParamNumberDisplayDigits + 1) & .lNumber, wParamNumberDisplayDigits + 1) & " " & .sName)
                        ' Text fields are shown through GetParamTextFormat with all file values;
                        ' other values are right-aligned in 7 characters.
                        If .bParamField And .bText Then
                            s = GetParamTextFormat(sListPar(lIndexInList).lIndex, sListPar.Select(Function(x) x.fValue).ToArray)
                        Else
                            s = RightString(Space(7) & GetParamFormat(sListPar(lIndexInList).lIndex, sListPar(lIndexInList).fValue, False), 7)
                        End If
                        gfrmCompareParams.flxCompare.SetData(iCnt, 1, s)
                        ' With an extract value, column 1 shows it first with the formatted file
                        ' value in brackets. The unit is appended last, so the final text of
                        ' column 1 is the one set after this.
                        If sListPar(lIndexInList).sExtractValue <> "" Then
                            s = sListPar(lIndexInList).sExtractValue & " [" & sLanguage(1283) & " " & s & "]"
                            gfrmCompareParams.flxCompare.SetData(iCnt, 1, s)
                        End If
                        s &= " " & sListPar(lIndexInList).sUnit
                        gfrmCompareParams.flxCompare.SetData(iCnt, 1, s)
                        If sListPar(lIndexInList).sExtractValue <> "" Then
                            ' Column 1 turns red for an extract value or a unit mismatch; a "?" in
                            ' the file unit also sets bUnknownUnit for the compare window.
                            gfrmCompareParams.flxCompare.GetCellRange(iCnt, 1).StyleNew.ForeColor = Color.Red
                        End If
                        If Not ParamUnitCompare(.sUnit, sListPar(lIndexInList).sUnit) Then
                            gfrmCompareParams.flxCompare.GetCellRange(iCnt, 1).StyleNew.ForeColor = Color.Red
                        End If
                        If CountCharsInString(sListPar(lIndexInList).sUnit, "?"c) > 0 Then bUnknownUnit = True
                        ' Column 2 shows the device value and unit; the row's UserData keeps the
                        ' parameter number as text.
                        gfrmCompareParams.flxCompare.SetData(iCnt, 2, RightString(Space(7) & GetParamFormat(sListPar(lIndexInList).lIndex, .fValue, False), 7) & " " & .sUnit)
                        gfrmCompareParams.flxCompare.Rows(iCnt).UserData = CStr(.lNumber)
                    End If
                End If
                ' Names are compared after trimming, so leading or trailing spaces alone never
                ' create a name row.
                If Trim(.sOriginalName) <> Trim(sListPar(lIndexInList).sName) Then
                    gfrmCompareParams.flxCompareNames.Rows.Count = gfrmCompareParams.flxCompareNames.Rows.Count + 1
                    iCnt = gfrmCompareParams.flxCompareNames.Rows.Count - 1
                    gfrmCompareParams.flxCompareNames.SetData(iCnt, 0, RightString(Space(wParamNumberDisplayDigits + 1) & .lNumber, wParamNumberDisplayDigits + 1))
                    gfrmCompareParams.flxCompareNames.SetData(iCnt, 1, sListPar(lIndexInList).sName)
                    gfrmCompareParams.flxCompareNames.SetData(iCnt, 2, .sOriginalName)
                End If
            End With
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

	''' <summary>
	''' Each parameter grid has its own registry key "ParamLoad\List n"; missing values fall back to
	''' the widths given here.
	''' </summary>
	Private Sub LoadIni()
        Dim iCnt As Short
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        Try
            For iCnt = 0 To 3
				oGrid = Me.Controls("FlxGrid_" & iCnt)
				oGrid.Cols("Number").Width = modRegistry.GetRegistry("ParamLoad\List " & iCnt, "NumberColSizeNet", 66)
				oGrid.Cols("Name").Width = modRegistry.GetRegistry("ParamLoad\List " & iCnt, "NameColSizeNet", 155)
				oGrid.Cols("Value").Width = modRegistry.GetRegistry("ParamLoad\List " & iCnt, "ValueColSizeNet", 60)
				oGrid.Cols("Unit").Width = modRegistry.GetRegistry("ParamLoad\List " & iCnt, "UnitColSizeNet", 66)
				oGrid.Cols("Range").Width = modRegistry.GetRegistry("ParamLoad\List " & iCnt, "RangeColSizeNet", 135)
				oGrid.Cols("Level").Width = modRegistry.GetRegistry("ParamLoad\List " & iCnt, "LevelColSizeNet", 54)
			Next iCnt
		Catch ex As System.Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

    ''' <summary>
    ''' Writes back the same six widths per grid that LoadIni reads.
    ''' </summary>
    Private Sub SaveIni()
        Dim iCnt As Short
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        Try
            For iCnt = 0 To 3
                oGrid = Me.Controls("FlxGrid_" & iCnt)
                modRegistry.SetRegistry("ParamLoad\List " & iCnt, "NumberColSizeNet", oGrid.Cols("Number").Width)
                modRegistry.SetRegistry("ParamLoad\List " & iCnt, "NameColSizeNet", oGrid.Cols("Name").Width)
                modRegistry.SetRegistry("ParamLoad\List " & iCnt, "ValueColSizeNet", oGrid.Cols("Value").Width)
                modRegistry.SetRegistry("ParamLoad\List " & iCnt, "UnitColSizeNet", oGrid.Cols("Unit").Width)
                modRegistry.SetRegistry("ParamLoad\List " & iCnt, "RangeColSizeNet", oGrid.Cols("Range").Width)
                modRegistry.SetRegistry("ParamLoad\List " & iCnt, "LevelColSizeNet", oGrid.Cols("Level").Width)
            Next iCnt
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub ToggleFieldsOn()
        Dim Index As Integer
        Try
            ' Sets the load field mask flag on every sParams entry.
            For Index = 0 To UBound(sParams)
                sParams(Index).bFieldMaskLoadOn = True
            Next Index
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Adds a grey reference row for parameter Index to the grid chosen by its wListNumber unless
    ''' it is already there. Numbers found already present are recorded in sFieldRefNumber so later
    ''' calls return at once.
    ''' </summary>
    Private Sub SetRefParamInList(ByVal Index As Integer)
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid
        Dim lPos As Int32
        Dim sText As String
        oGrid = Nothing
        ' The number is right-aligned in wParamNumberDisplayDigits characters, the form FindRow
        ' looks for in column 0.
        sText = RightString(Space(wParamNumberDisplayDigits) & sParams(Index).lNumber, wParamNumberDisplayDigits)
        Try
            oGrid = Me.Controls("FlxGrid_" & sParams(Index).wListNumber)
            If Array.IndexOf(sFieldRefNumber, Trim(sText)) > 0 Then Exit Sub
            If oGrid.FindRow(sText, 1, 0, False) > 0 Then
                ReDim Preserve sFieldRefNumber(sFieldRefNumber.Length)
                sFieldRefNumber(sFieldRefNumber.Length - 1) = Trim(sText)
                Exit Sub
            End If
            lPos = sListPar.FindIndex(Function(x) x.lIndex = Index)
            If lPos > 0 Then Exit Sub
            With sParams(Index)
                oGrid.Rows.Count = oGrid.Rows.Count + 1
                oGrid(oGrid.Rows.Count - 1, 0) = RightString(Space(wParamNumberDisplayDigits) & .lNumber, wParamNumberDisplayDigits)
                oGrid(oGrid.Rows.Count - 1, 1) = .sName
                ' The value cell gets a single space, and UserData -1 marks the row, so
                ' DoubleClick and AllListValuesRebuild skip it.
                oGrid(oGrid.Rows.Count - 1, 2) = " "
                oGrid(oGrid.Rows.Count - 1, 3) = .sUnit
                oGrid.GetCellRange(oGrid.Rows.Count - 1, 1).StyleNew.ForeColor = SystemColors.GrayText
                oGrid.Rows(oGrid.Rows.Count - 1).UserData = CStr(-1)
            End With
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the wFieldMaxIndex parameters after Index and adds a compare row for each that has a
    ''' file entry. E.g. Index 20 with wFieldMaxIndex 3 checks 21, 22 and 23. It stops at the end of
    ''' lListParIndex.
    ''' </summary>
    Private Sub GetFieldParam(ByVal Index As Integer)
        Dim iCnt As Integer
        Try
            For iCnt = Index + 1 To Index + sParams(Index).wFieldMaxIndex
                If iCnt > UBound(lListParIndex) Then Exit Sub
                If lListParIndex(iCnt) > 0 Then SetInCompareList(lListParIndex(iCnt) - 1)
            Next iCnt
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same walk as GetFieldParam, but loads each field element that has a file entry through
    ''' LoadParamFromList.
    ''' </summary>
    Private Sub LoadFieldParam(ByVal Index As Integer)
        Dim iCnt As Integer
        Try
            For iCnt = Index + 1 To Index + sParams(Index).wFieldMaxIndex
                If iCnt > UBound(lListParIndex) Then Exit Sub
                If lListParIndex(iCnt) > 0 Then LoadParamFromList(lListParIndex(iCnt) - 1)
            Next iCnt
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

	''' <summary>
	''' Reformats column 2 of grids 0 to 3 from sListPar through GetParamFormat. Rows whose UserData
	''' is Nothing or -1 are left unchanged.
	''' </summary>
	Private Sub AllListValuesRebuild()
		Dim lRow As Integer
        Dim iCnt As Short
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
		Try
            For iCnt = 0 To 3
				oGrid = Me.Controls("FlxGrid_" & iCnt)
				For lRow = 1 To oGrid.Rows.Count - 1
                    If oGrid.Rows(lRow).UserData IsNot Nothing AndAlso CInt(oGrid.Rows(lRow).UserData) <> -1 Then
                        oGrid(lRow, 2) = GetParamFormat(sListPar(oGrid.Rows(lRow).UserData).lIndex, sListPar(oGrid.Rows(lRow).UserData).fValue, True)
                    End If
                Next lRow
            Next iCnt
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Decides whether a device unit and a file unit match. Exact equality is tried first, then
    ''' equality after converting the file unit's special characters. With the compare window open
    ''' and its checkboxes ticked, "?" characters may stand in for ³ or ².
    ''' </summary>
    Private Function ParamUnitCompare(ByVal sMyUnit As String, ByVal sFileUnit As String) As Boolean
        Try
            If sMyUnit = sFileUnit Then
                Return True
            End If
            ' The file unit is converted to the notation chosen by bDoubleOrSingleCharacter, e.g.
            ' with it False "m3" becomes "m³" and matches a device unit "m³". Every "2" or "3" in
            ' the unit is converted, not only exponents.
            If bDoubleOrSingleCharacter Then
                sFileUnit = Replace(sFileUnit, "°", "'")
                sFileUnit = Replace(sFileUnit, "²", "2")
                sFileUnit = Replace(sFileUnit, "³", "3")
            Else
                sFileUnit = Replace(sFileUnit, "'", "°")
                sFileUnit = Replace(sFileUnit, "2", "²")
                sFileUnit = Replace(sFileUnit, "3", "³")
            End If
            If sMyUnit = sFileUnit Then
                Return True
            End If
            If Not gfrmCompareParams Is Nothing Then
                ' With chk3 ticked, a non-empty file unit matches when its count of "?" equals the
                ' number of "³" in the device unit, e.g. "m?" against "m³". chk2 does the same for
                ' "²".
                If gfrmCompareParams.chk3.CheckState = CheckState.Checked Then
                    If Not String.IsNullOrEmpty(sFileUnit) And sMyUnit.Contains("³") Then
                        If CountCharsInString(sFileUnit, "?"c) = CountCharsInString(sMyUnit, "³"c) Then
                            Return True
                        End If
                    End If
                End If
                If gfrmCompareParams.chk2.CheckState = CheckState.Checked Then
                    If Not String.IsNullOrEmpty(sFileUnit) And sMyUnit.Contains("²") Then
                        If CountCharsInString(sFileUnit, "?"c) = CountCharsInString(sMyUnit, "²"c) Then
                            Return True
                        End If
                    End If
                End If
            End If
            Return False
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

	Private Sub tabParamLoad_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabParamLoad.SelectedIndexChanged
		Dim wIndex As Short
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
		Try
			' Grid names end in the tab index, so tab n shows FlxGrid_n and hides the previously
			' visible grid; selecting the same tab again does nothing.
			wIndex = tabParamLoad.SelectedIndex
			If wIndex = wOldTabIndex Then Exit Sub
			oGrid = Me.Controls("FlxGrid_" & wIndex)
			oGrid.Visible = True
			oGrid.BringToFront()
			oGrid = Me.Controls("FlxGrid_" & wOldTabIndex)
			oGrid.Visible = False
			wOldTabIndex = wIndex
		Catch ex As System.Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' A width changed in any parameter grid is copied to all four, so grids 0 to 3 always share
	''' column widths; FlxGrid_4 is not included.
	''' </summary>
	Private Sub FlxGrid_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxGrid_0.AfterResizeColumn, FlxGrid_1.AfterResizeColumn,
		FlxGrid_2.AfterResizeColumn, FlxGrid_3.AfterResizeColumn
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = sender
		FlxGrid_0.Cols(e.Col).Width = oGrid.Cols(e.Col).Width
		FlxGrid_1.Cols(e.Col).Width = FlxGrid_0.Cols(e.Col).Width
		FlxGrid_2.Cols(e.Col).Width = FlxGrid_0.Cols(e.Col).Width
		FlxGrid_3.Cols(e.Col).Width = FlxGrid_0.Cols(e.Col).Width
	End Sub

	Private Sub FlxGrid_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles FlxGrid_0.BeforeSort, FlxGrid_1.BeforeSort,
		FlxGrid_2.BeforeSort, FlxGrid_3.BeforeSort
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
		' When a new column is sorted, the grid is first sorted descending by the previously
		' sorted column, then RowsCountNotEmpty runs before the new sort.
		If iSortCol <> e.Col Then oGrid.Sort(SortFlags.Descending, iSortCol)
        RowsCountNotEmpty(oGrid, True)
    End Sub

	Private Sub FlxGrid_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles FlxGrid_0.AfterSort, FlxGrid_1.AfterSort,
		FlxGrid_2.AfterSort, FlxGrid_3.AfterSort
        ' RowsCountChange runs after the sort, matching the RowsCountNotEmpty call in BeforeSort,
        ' and the sorted column is remembered.
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        RowsCountChange(oGrid, True, False, False)
        iSortCol = e.Col
	End Sub

	Private Sub FlxGrid_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) _
		Handles FlxGrid_0.BeforeMouseDown, FlxGrid_1.BeforeMouseDown, FlxGrid_2.BeforeMouseDown, FlxGrid_3.BeforeMouseDown, FlxGrid_4.BeforeMouseDown
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
		' The grid number is the last character of the control name; online, grid 1 never
		' highlights. Any mouse press enables the selection buttons.
		Dim wIndex As Integer = Trim(oGrid.Name).Substring(oGrid.Name.Length - 1)
		If bOnline And wIndex = 1 Then
			oGrid.HighLight = HighLightEnum.Never
		Else
			oGrid.HighLight = HighLightEnum.WithFocus
		End If
		cmdLoadSel.Enabled = True
        cmdCompareSel.Enabled = True
    End Sub

	Private Sub FlxGrid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxGrid_0.MouseClick, FlxGrid_1.MouseClick,
		FlxGrid_2.MouseClick, FlxGrid_3.MouseClick
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = sender
		Dim lRow As Integer = oGrid.HitTest(e.X, e.Y).Row
		Dim lCol As Integer = oGrid.HitTest(e.X, e.Y).Column

		Dim rc As Rectangle
		Dim img As Image = Nothing
		Try
			' A left click on an image in the Number column counts as a double click when it falls
			' within the image width from the cell's left edge.
			If e.Button = MouseButtons.Left And oGrid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
				If oGrid.Col = oGrid.Cols("Number").Index Then
					' Check if the click is done over the image
					img = oGrid.GetCellImage(lRow, lCol)
					If Not img Is Nothing Then ' If there is an image of picture container
						' Get the cell rectangle coordinates to be able to check if
						' it was clicked over the image of the cell
						rc = oGrid.GetCellRect(lRow, lCol)
						If e.X <= rc.X + img.Width Then ' clicked over the image!
							FlxGrid_DoubleClick(oGrid, New System.EventArgs)
						End If
					End If
				End If
			End If
		Catch ex As System.Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Private Sub FlxGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrid_0.DoubleClick,
		FlxGrid_1.DoubleClick, FlxGrid_2.DoubleClick, FlxGrid_3.DoubleClick
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = sender
		Dim Index As Integer
		' UserData is used as the sListPar position; reference rows with -1 are ignored and only
		' field parameters toggle their elements.
		Index = oGrid.Rows(oGrid.Row).UserData
        If Index = -1 Then Exit Sub
        If sParams(sListPar(Index).lIndex).bParamField = True Then
            RowsCountNotEmpty(oGrid, True)
            ToggleFields(Index, oGrid)
            RowsCountChange(oGrid, True, False, False)
        End If
    End Sub

	Private Sub FlxGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FlxGrid_0.KeyDown, FlxGrid_1.KeyDown,
		FlxGrid_2.KeyDown, FlxGrid_3.KeyDown
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = sender
		' Ctrl+T toggles the fields of the current row the same way as a double click, and the
		' row's UserData is written back afterwards.
		If e.KeyCode = Keys.T And e.Control Then
			If oGrid IsNot Nothing Then
				With oGrid.Rows(oGrid.Row)
					Dim Index As Integer = .UserData
					ToggleFields(Index, oGrid)
					.UserData = Index
				End With
			End If
		End If
	End Sub

	Private Sub FlxGrid_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrid_0.Leave, FlxGrid_1.Leave,
		FlxGrid_2.Leave, FlxGrid_3.Leave, FlxGrid_4.Leave
		' Enter should trigger a load button only while a grid has focus, so leaving a grid
		' removes the default button.
		Me.AcceptButton = Nothing
	End Sub

    Private Sub FlxGrid_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrid_0.GotFocus, FlxGrid_1.GotFocus,
        FlxGrid_2.GotFocus, FlxGrid_3.GotFocus, FlxGrid_4.GotFocus
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        ' With a highlighting grid, Enter loads the selection; for a non-highlighting grid such as
        ' grid 1 online, Enter loads everything.
        If oGrid.HighLight = HighLightEnum.WithFocus Then
            Me.AcceptButton = cmdLoadSel
            cmdLoadSel.Enabled = True
        Else
            Me.AcceptButton = cmdLoadAll
        End If
    End Sub

    Private Sub FlxGrid_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrid_0.Enter, FlxGrid_1.Enter, _
    FlxGrid_2.Enter, FlxGrid_3.Enter
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        ' A grid whose highlight was turned off gets it back on entry and selects row 1, provided
        ' there is a data row.
        If oGrid.Rows.Count > 1 And oGrid.HighLight = HighLightEnum.Never Then
            oGrid.HighLight = HighLightEnum.WithFocus
            oGrid.Row = 1
        End If
    End Sub

	Private Sub FlxGrid_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) _
		Handles FlxGrid_3.BeforeRowColChange, FlxGrid_1.BeforeRowColChange, FlxGrid_0.BeforeRowColChange, FlxGrid_2.BeforeRowColChange,
		FlxGrid_4.BeforeRowColChange
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
		Dim lRow As Integer = e.NewRange.r1
        ' The header row and rows whose UserData is Nothing cannot become the current row.
        If lRow < 1 Then e.Cancel = True
        If lRow > 0 Then
            If oGrid.Rows(lRow).UserData Is Nothing Then e.Cancel = True
        End If
    End Sub

	Private Sub FlxGrid_0_BeforeSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxGrid_2.BeforeSelChange,
		FlxGrid_1.BeforeSelChange, FlxGrid_0.BeforeSelChange, FlxGrid_3.BeforeSelChange
		Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
		Dim lRow As Integer = e.NewRange.r2
		Dim iCnt As Integer = Trim(oGrid.Name).Substring(oGrid.Name.Length - 1)
        ' A selection whose end row has no UserData is refused.
        If oGrid.Rows(lRow).UserData Is Nothing Then e.Cancel = True
    End Sub

	Private Sub frmParamLoad_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Load makes cmdLoadAll the active control, so when it is a button the pointer is moved to
        ' it.
        If TypeOf Me.ActiveControl Is Button Then
            SnapToDefaultButton(Me.ActiveControl)
        End If
    End Sub

    ''' <summary>
    ''' Fills FlxGrid_4's header row and the labels of rows 1 to 8 from the language table, then
    ''' fits column 0; SetLanguageText calls it again to switch language.
    ''' </summary>
    Private Sub FillPLCTableHeaders()
		With FlxGrid_4
			.SetData(0, 0, sLanguage(1641))
            .SetData(0, 1, sLanguage(2229))
            .SetData(0, 2, sLanguage(2228))
            .SetData(1, 0, sLanguage(1824))
            .SetData(2, 0, sLanguage(782))
            .SetData(3, 0, sLanguage(2230))
            .SetData(4, 0, sLanguage(2231))
            .SetData(5, 0, sLanguage(2202))
            .SetData(6, 0, sLanguage(2232))
            .SetData(7, 0, sLanguage(2233))
            .SetData(8, 0, sLanguage(2234))
            .AutoSizeCol(0)
        End With
    End Sub
    ''' <summary>
    ''' Column 1 shows the maximum configuration and column 2 the current one; row 1 shows the
    ''' version, with column 2 left empty.
    ''' </summary>
    Private Sub FillPLCInfo()
        FillPLCTableHeaders()
        With FlxGrid_4
            .SetData(1, 1, sFilePLC.iVersion)
            .SetData(2, 1, sFilePLC.MaxConfig.iNoOfParameters)
            .SetData(3, 1, sFilePLC.MaxConfig.iNoOfVariables)
            ' The maximum binary count is shown times 16, e.g. 4 gives 64, while the current count
            ' in row 4 is shown unscaled.
            .SetData(4, 1, sFilePLC.MaxConfig.iNoOfBinary * 16)
            .SetData(5, 1, sFilePLC.MaxConfig.iNoOfTimers)
            .SetData(6, 1, sFilePLC.MaxConfig.iNoOfGovernors)
            .SetData(7, 1, sFilePLC.MaxConfig.iCodeSize)
            .SetData(8, 1, sFilePLC.MaxConfig.iStackSize)
            .AutoSizeCol(1)
            .SetData(1, 2, String.Empty)
            .SetData(2, 2, sFilePLC.CurrConfig.iNoOfParameters)
            .SetData(3, 2, sFilePLC.CurrConfig.iNoOfVariables)
            .SetData(4, 2, sFilePLC.CurrConfig.iNoOfBinary)
            .SetData(5, 2, sFilePLC.CurrConfig.iNoOfTimers)
            .SetData(6, 2, sFilePLC.CurrConfig.iNoOfGovernors)
            .SetData(7, 2, sFilePLC.CurrConfig.iCodeSize)
            .SetData(8, 2, sFilePLC.CurrConfig.iStackSize)
        End With
    End Sub

    Private Sub cmdPlcLoad_Click(sender As Object, e As EventArgs) Handles cmdPlcLoad.Click
        ' A PLC transfer on its own passes True, so after a successful send the user is asked
        ' whether to save parameters.
        LoadPLCCode(True)
    End Sub

	Private Sub LoadPLCCode(bSaveParams As Boolean)
		Dim lErg As Long
		Dim tPlc As PLCData

        ' The current PLC data is kept in tPlc and replaced by the file's, and open forms are told
        ' about the PLC load before any sending. Offline, nothing is sent and the replacement
        ' stays in place.
        tPlc = sCommonPLC 'save actual PLC
		sCommonPLC = sFilePLC 'Copy the PLC Code with OJL Data
		OpenFormsStatusChange(eCommStatus.eLoadPLC, 0, 0)
		If bOnline Then
			' The waiting window runs the send; the lambda turns its Boolean result into 1 or 0,
			' which is read back from sWaiting.wReturnValue.
			ShowWaitingWindow(eWaitingRoutine.eSendPLCCode, sLanguage(2330), sLanguage(1429), eWaitingType.eWindow, Function() If(CommSendPLCCode(sCommonPLC), 1, 0))
			If sWaiting.wReturnValue = 0 Then
				' A failed send puts the previous PLC data back and shows a message.
				sCommonPLC = tPlc
				NORROLIXMsgBox(sLanguage(2251).Replace("zzz", sLanguage(2330)), vbExclamation, sLanguage(80), -1)
			Else
                If bSaveParams Then
                    lErg = NORROLIXMsgBox(sLanguage(82), vbYesNo + vbExclamation, sLanguage(80), -1)
                    If lErg = vbYes Then SaveParameter(True)
                End If
            End If
        End If
	End Sub
End Class
