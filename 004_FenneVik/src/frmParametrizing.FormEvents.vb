' Drives the parametrizing form: it discovers and wires up the parameter trees and folder watchers
' when the form loads, switches between the two tree tabs, and shows or hides the parameter-list
' panel by resizing the form. Load finds each tree by its indexed control name and attaches one
' shared set of handlers to all of them. It then loads settings and runs the tab-change handler
' once before the active flags are set. Language text, fonts and minimum widths are reapplied
' whenever the layout changes. ConnectionStatusChange ties grid editing to the access state, while
' CutList and AddSubFolder change the lists and write .cfg files under sCustomerParamPath.
#Region "Imports"

Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.Win.C1List
Imports C1.Win.C1Sizer
Imports C1.Win.C1SuperTooltip
Imports C1.Win.C1SplitContainer
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports System.Math
Imports System.Windows.Forms


Imports C1.Win.Calendar

Imports HwParameters
Imports HwParameters.Common


Imports HwParameters.Parameters
Imports HwParameters.Elements
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid.Util
Imports System.Runtime.InteropServices
#End Region

Partial Friend Class frmParametrizing
	Inherits System.Windows.Forms.Form
	Implements IFlexGridWithFilter

	Public Property OCollFieldParametersInfoForView As Dictionary(Of Integer, VisibleState) Implements IFlexGridWithFilter.OCollFieldParametersInfoForView
	''' <summary>
	''' The filter row sits at grid row 1, directly below the header row 0 that SetLanguageText
	''' fills with captions.
	''' </summary>
	Public ReadOnly Property FilterRowIndex As Integer Implements IFlexGridWithFilter.FilterRowIndex
		Get
			Return 1
		End Get
	End Property

	''' <summary>
	''' The setter changes the ZebraStyle back colour only when a colour is given. It always stores
	''' the value, even an empty one, as user data of cell (0,0) before calling Params.SetZebraColor
	''' with the grid.
	''' </summary>
	Public Property ZebraColor() As System.Nullable(Of Color) Implements IFlexGridWithFilter.ZebraColor
		Get
			Return oZebraColor
		End Get

		Set(Value As System.Nullable(Of Color))
			oZebraColor = Value
			If Value.HasValue Then
				'Zebra Darstellung
				_sevList_0.Styles("ZebraStyle").BackColor = oZebraColor.Value
			End If

			_sevList_0.SetUserData(0, 0, Value)

			Params.SetZebraColor(_sevList_0)
		End Set
	End Property
	''' <summary>
	''' Backed by iListTopRow, with no checks or side effects in either accessor.
	''' </summary>
	Public Property ListTopRow As Integer Implements IFlexGridWithFilter.ListTopRow
		Get
			Return iListTopRow
		End Get
		Set(value As Integer)
			iListTopRow = value
		End Set
	End Property

	''' <summary>
	''' Lets the user pick another customer parameter folder and rebuilds everything that depends on
	''' it: the folder watcher, the customer tree, the list, and the folder combo. Any exception is
	''' only shown in a message box.
	''' </summary>
	Private Sub cmdBrowser_ClickEvent(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdBrowser.Click
		Try

			Dim Index As Int16
			Dim sTempFile As String = ""
			treeParametrizing(wSelectedTab).Focus()
			sTempFile = Files.BrowseForFolder(sCustomerParamPath, sLanguage(853), Text, True)

			' A cancelled dialog returns an empty string, so the current path stays unchanged when
			' nothing usable was chosen.
			If sTempFile.ToString = "" OrElse Not Directory.Exists(sTempFile) Then _
				Exit Sub
			sCustomerParamPath = sTempFile
			MakeFileDirWatch(sCustomerParamPath)

			'Tree Parametrizing neu aufbauen
			Params.GetCustomerTree(True)
			SortTreeviewOfParametrizing()

			'Liste im Arbeits- und Parameterlisten aktualisieren
			ClearList()

			' The list was just cleared, so mask mode is switched off to match it.
			If bMaskOn = True Then _
				Params.ToggleMask(False)

			treeParametrizing(1).AllowDrop = True
			cmbParamList.Value = sTempFile
			ToolTip1.SetToolTip(cmbParamList, sCustomerParamPath)

			' Leaves the whole Sub as soon as the path is already listed, so the combo never holds
			' duplicates; only a new path reaches the Add below.
			For Index = 0 To cmbParamList.Items.Count - 1
				If cmbParamList.Items(Index) = sTempFile Then _
					Exit Sub
			Next Index

			cmbParamList.Items.Add(sTempFile)

		Catch ex As System.Exception
			MsgBox(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Toggles the parameter-list panel. Outside the maximized state the right anchors are dropped
	''' first, so that changing Width does not stretch the combo and buttons; they are restored at
	''' the end.
	''' </summary>
	Private Sub cmdParamList_ClickEvent(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdParamList.Click

		'#############################################################
		'Berechnung der Tiles 50% 50%
		If WindowState <> FormWindowState.Maximized Then
			cmbParamList.Anchor = AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Top
			cmdBrowser.Anchor = AnchorStyles.Bottom + AnchorStyles.Top
			cmdParamList.Anchor = AnchorStyles.Bottom + AnchorStyles.Top
		End If

		If bParamList Then
			bParamList = False
			cmdParamList.ImageIndex = 7
			' The panel width is remembered here so the form can be widened by the same amount
			' when the panel is shown again.
			iParamListWidth = SplitFrameLists.Width

			' The minimum width now covers only the main frame, the borders and the splitter. The
			' minimum height is five button heights.
			MinimumSize = New Size(SplitFrameMain.MinWidth + 2 * SystemInformation.FrameBorderSize.Width + SplitFramesContainer.SplitterWidth, 5 * cmdParamList.Height)
			If WindowState <> FormWindowState.Maximized Then _
				Width = Width - iParamListWidth
		Else
			If bMaskOn = True Then _
				Params.ToggleMask(False)

			bParamList = True
			cmdParamList.ImageIndex = 8

			If WindowState = FormWindowState.Maximized Then
				If iParamListWidth = 0 Then
					' The first show, with no stored width, gives the panel half the main frame;
					' for example, a 600-pixel main frame gives 300.
					iParamListWidth = CInt(SplitFrameMain.Width / 2)
				End If
				' The form size stays fixed when maximized, so the main frame shrinks instead. For
				' example, a 1000-pixel client area, 300-pixel panel and 3-pixel splitter leave
				' the main frame 697 pixels.
				SplitFrameMain.Width = ClientSize.Width - iParamListWidth - SplitFramesContainer.SplitterWidth
			Else
				If iParamListWidth = 0 Then
					iParamListWidth = CInt(SplitFrameMain.Width / 2)
				End If

				Width = Width + iParamListWidth

				MinimumSize = New Size(SplitFrameMain.MinWidth + SplitFrameLists.MinWidth + 2 * SystemInformation.FrameBorderSize.Width + SplitFramesContainer.SplitterWidth, 5 * cmdParamList.Height)
				SplitFrameMain.Width = ClientSize.Width - iParamListWidth - SplitFramesContainer.SplitterWidth
			End If
		End If

		SplitFrameLists.Visible = bParamList
		' Replays the click on the selected node so the list is refilled for the new layout.
		' SetLanguageText then recomputes the frame minimum widths.
		NodeClick(wSelectedTab, treeParametrizing(wSelectedTab).SelectedNode)
		SetLanguageText()

		If WindowState <> FormWindowState.Maximized Then
			cmbParamList.Anchor = AnchorStyles.Bottom + AnchorStyles.Left + AnchorStyles.Right + AnchorStyles.Top
			cmdBrowser.Anchor = AnchorStyles.Bottom + AnchorStyles.Right + AnchorStyles.Top
			cmdParamList.Anchor = AnchorStyles.Bottom + AnchorStyles.Right + AnchorStyles.Top
		End If


	End Sub

	Private Sub frmParametrizing_KeyDown(eventSender As System.Object, eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim sTemp As String

		' F1 registers a help topic ID on the sender, chosen by bVersionInit, before the event
		' goes on. Every key, F1 included, is still passed to GlobalKeyHandler.
		If eventArgs.KeyData = Keys.F1 Then
			If bVersionInit Then
				sTemp = "13030"
			Else
				sTemp = "13000"
			End If


			HelpProvider1.SetHelpKeyword(eventSender, sTemp)
			HelpProvider1.SetHelpNavigator(eventSender, HelpNavigator.TopicId)

		End If

		GlobalKeyHandler(eventArgs, Me)
	End Sub

	Private Sub frmParametrizing_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
		Dim iTree As Int16 = 0
		Dim tree As TreeView = Nothing

		Try

			HelpProvider1.HelpNamespace = sHelpFile
			gfrmParametrizing = Me

			' Probes _treeParametrizing_0, _1 and so on until a name is not found. Each tree found
			' is registered in the control array at its index and gets the same handlers.
			While True
				tree = CType(ReflectionInfo.GetControlByName("_treeParametrizing_" & iTree.ToString(), Me), TreeView)
				If Not IsNothing(tree) Then

					treeParametrizing.SetIndex(tree, iTree)


					AddHandler tree.AfterLabelEdit, AddressOf treeParametrizing_AfterLabelEdit
					AddHandler tree.BeforeLabelEdit, AddressOf treeParametrizing_BeforeLabelEdit
					AddHandler tree.AfterCollapse, AddressOf treeParametrizing_AfterCollapse
					AddHandler tree.AfterExpand, AddressOf treeParametrizing_AfterExpand
					AddHandler tree.DoubleClick, AddressOf treeParametrizing_DoubleClick
					AddHandler tree.KeyDown, AddressOf treeParametrizing_KeyDown
					AddHandler tree.KeyPress, AddressOf treeParametrizing_KeyPress
					AddHandler tree.NodeMouseClick, AddressOf treeParametrizing_NodeClick
					AddHandler tree.MouseDown, AddressOf treeParametrizing_MouseDown
					AddHandler tree.AfterSelect, AddressOf treeParametrizing_AfterSelect
					AddHandler tree.DragEnter, AddressOf treeParametrizing_DragEnter
					AddHandler tree.DragOver, AddressOf treeParametrizing_DragOver
					AddHandler tree.DragDrop, AddressOf treeParametrizing_DragDrop
					AddHandler tree.DragLeave, AddressOf treeParametrizing_DragLeave

					iTree += 1S

				Else
					Exit While
				End If
			End While

			' Renames and deletions of the list folder go to their own handlers. All four change
			' kinds in the subfolder watcher share SubFolderOrFile_Changed.
			AddHandler FlSysWatchParamListFolder.Renamed, AddressOf MainFolder_Renamed
			AddHandler FlSysWatchParamListFolder.Deleted, AddressOf MainFolder_Deleted

			AddHandler FlSysWatchMainSubFolder.Renamed, AddressOf SubFolderOrFile_Changed
			AddHandler FlSysWatchMainSubFolder.Changed, AddressOf SubFolderOrFile_Changed
			AddHandler FlSysWatchMainSubFolder.Deleted, AddressOf SubFolderOrFile_Changed
			AddHandler FlSysWatchMainSubFolder.Created, AddressOf SubFolderOrFile_Changed

			Tag = kParametrizingNumber

			InitSevList(_sevList_0)
			bParamList = False
			lCurrSplitPosX = SPLIT_DEFAULT
			SplitFramesContainer.SplitterWidth = 3

			treeParametrizing(0).ImageList = ImageList
			treeParametrizing(1).ImageList = ImageList

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			SetLanguageText()

			Font = treeParametrizing(0).Font

			ListFont()

			'Einstellungen aus der PARAM.SYS laden
			LoadIni()

			SetColorsCombobox()

			SplitFrameLists.Visible = bParamList

			' The minimum width includes the list frame only when the panel starts visible.
			If bParamList Then
				cmdParamList.ImageIndex = 8
				MinimumSize = New Size(SplitFrameMain.MinWidth + SplitFrameLists.MinWidth + 2 * SystemInformation.FrameBorderSize.Width + SplitFramesContainer.SplitterWidth, 5 * cmdParamList.Height)

			Else
				MinimumSize = New Size(SplitFrameMain.MinWidth + 4 * SystemInformation.FrameBorderSize.Width + SplitFramesContainer.SplitterWidth, 5 * cmdParamList.Height)
				cmdParamList.ImageIndex = 7
			End If

			cmbParamList.ContextMenu = New ContextMenu

            ' Setting the index may not raise the event when it is unchanged, so the handler is
            ' called directly. bParametrizingActive is still unset at that point, which keeps the
            ' handler from taking its early exit.
            tabParametrizing.SelectedIndex = wSelectedTab

			tabParametrizing_SelectedIndexChanged(Nothing, Nothing)

			bParametrizingWindow = True

			bParametrizingActive = True
			bParametrizing = True

			' Problems and the customer tree are loaded at startup only in these two modes;
			' otherwise the tree is built when a folder is browsed.
			If bVersionInit Or bUDPComm_Remote Then
				Params.GetProblems()
				Params.GetCustomerTree(True)
				SortTreeviewOfParametrizing()
			End If
			' Drops are accepted only on the customer tree, index 1.
			treeParametrizing(0).AllowDrop = False
			treeParametrizing(1).AllowDrop = True

			tmrDragDrop.Enabled = False

			' Applies the current access state to the grid colours and editing right away.
			ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange)

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			' The flag must be set before the Resize call, because the Resize handler ignores
			' every call until it is True.
			bFormIsLoaded = True
			frmParametrizing_Resize(Me, Nothing)

		Catch ex As System.Exception
			GlobalErrorHandler()
		End Try
	End Sub

	''' <summary>
	''' A switch between offline and online discards pending grid edits. An access change recolours
	''' column 2 of every data row and allows editing only with full access; other status values
	''' change nothing here.
	''' </summary>
	Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional lParamChangeNumber As Integer = 0, Optional bParamChangeApply As Boolean = False)
		Dim oGrid As C1FlexGrid = _sevList_0
		If eStatus = Kommunikation.eCommStatus.eChangeToOffline Or eStatus = Kommunikation.eCommStatus.eChangeToOnline Then _
			Params.CancelChangesByEditGrid(oGrid)

		If eStatus = Kommunikation.eCommStatus.eParamAccessChange Then
			Dim oStyle As CellStyle = Nothing
			Dim RowIndex As Integer

			' Starts at Rows.Fixed so the header and filter rows keep their own style.
			For RowIndex = oGrid.Rows.Fixed To oGrid.Rows.Count - 1
				Dim oRange As CellRange = oGrid.GetCellRange(RowIndex, 2)
				If Not (bFullAccess) Then
					oRange.StyleNew.ForeColor = ColorFromOle(lMeasParamColor)
					oRange.StyleNew.TextAlign = TextAlignEnum.RightCenter
				Else
					oRange.StyleNew.ForeColor = SystemColors.WindowText
					oRange.StyleNew.TextAlign = TextAlignEnum.RightCenter
				End If
			Next

			If Not (bFullAccess) Then
				oGrid.AllowEditing = False
			Else
				oGrid.AllowEditing = True
			End If

			oGrid.Cols(2).Style = oStyle
		End If
	End Sub
    ''' <summary>
    ''' Reapplies the form font, tab captions, tooltips, the six grid header captions in row 0 and
    ''' all menu texts. The frame minimum widths are derived from the button width; for example, a
    ''' 24-pixel button gives a 168-pixel main frame and a 120-pixel list frame.
    ''' </summary>
    Sub SetLanguageText() Implements IFlexGridWithFilter.SetLanguageText
        Dim sTmp As String = ""
        Dim bFontStyle As FontStyle
        sTmp = _sevList_0.Name
        SetFormFont(Me, sTmp)

        tabParametrizing.TabPages(0).Text = sLanguage(856)
        tabParametrizing.TabPages(1).Text = sLanguage(854)

        SetFormCaption()
        bFontStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)

        ToolTip1.SetToolTip(cmdParamList, sLanguage(850))
        ToolTip1.SetToolTip(cmdBrowser, sLanguage(851))

        ListFont()

        SplitFrameMain.MinWidth = 7 * cmdParamList.Width
        SplitFrameLists.MinWidth = 5 * cmdParamList.Width

        With _sevList_0
            .BeginUpdate()
            .Item(0, 0) = sLanguage(548)
            .Item(0, 1) = sLanguage(549)
            .Item(0, 2) = sLanguage(550)
            .Item(0, 3) = sLanguage(551)
            .Item(0, 4) = sLanguage(552)
            .Item(0, 5) = sLanguage(553)
            .EndUpdate()
            .Refresh()
        End With


        MenuItemNewFolder.Text = sLanguage(845)
        MenuItemNewSubfolder.Text = sLanguage(846)
        MenuItemSaveFolder.Text = sLanguage(876)
        MenuItemDeleteFolder.Text = sLanguage(847)
        MenuItemRenameFolder.Text = sLanguage(848)
        MenuItemCopyFile.Text = sLanguage(860)

        MenuItemParamLoad.Text = sLanguage(30)
        MenuItemLinkCurve.Text = sLanguage(862)
        MenuItemLinkMap.Text = sLanguage(863)
        MenuItemSensorMonitoring.Text = sLanguage(1859)

        MenuItemCut.Text = sLanguage(859)
        MenuItemCopy.Text = sLanguage(860)
        MenuItemPaste.Text = sLanguage(858)
        MenuItemSelectAll.Text = sLanguage(861)
        MenuItemDel.Text = sLanguage(847)

    End Sub
    ''' <summary>
    ''' Builds the grid font from sFont and lets Params.RowsCountChange adjust the grid, all inside
    ''' one BeginUpdate/EndUpdate pair.
    ''' </summary>
    Sub ListFont() Implements IFlexGridWithFilter.ListFont
        Dim bFontStyle As FontStyle

        Try
            With _sevList_0
                .BeginUpdate()
                bFontStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
                .Font = New Font(sFont.sName, sFont.wSize, bFontStyle, GraphicsUnit.Point)
                Params.RowsCountChange(_sevList_0, False, False, False)
                .EndUpdate()
            End With
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

	''' <summary>
	''' Saves settings and the window position and discards pending grid edits. bParametrizing is
	''' cleared only when the user closes the form; any other close reason leaves it set.
	''' </summary>
	Private Sub frmParametrizing_FormClosing(eventSender As System.Object, eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		SaveIni()
		Files.IniSavePos(Me, "frmParametrizing")

		Params.CancelChangesByEditGrid(_sevList_0)

		gfrmMain.MenuItemParametrizing.Checked = False

		bParametrizingActive = False

		If eventArgs.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then _
			bParametrizing = False

		FlSysWatchMainSubFolder.Dispose()

	End Sub

	''' <summary>
	''' Calls during loading are ignored; Load makes one explicit call once the form is ready.
	''' </summary>
	Private Sub frmParametrizing_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
		Try

			If Not bFormIsLoaded Then Exit Sub
			Params.RowsCountChange(_sevList_0, True, True, True)

		Catch ex As System.Exception
			GlobalErrorHandler()
		End Try
	End Sub

	Private Sub tabParametrizing_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tabParametrizing.SelectedIndexChanged
		' Skips the work when the tab did not change and the form is already active. Load relies
		' on the inactive state to force one full pass.
		If wSelectedTab = tabParametrizing.SelectedIndex And bParametrizingActive = True Then _
			Exit Sub

		wSelectedTab = tabParametrizing.SelectedIndex
		' Tab 0 shows tree 0; tab 1 shows tree 1 together with the folder combo and browse button,
		' which belong only to the customer tree.
		If wSelectedTab = 0 Then
			treeParametrizing(0).Visible = True
			treeParametrizing(1).Visible = False
			cmbParamList.Visible = False
			cmdBrowser.Visible = False

			wParamTree = 0
		Else
			treeParametrizing(0).Visible = False
			treeParametrizing(1).Visible = True
			cmbParamList.Visible = True
			cmdBrowser.Visible = True

			wParamTree = 1

		End If

		nNodeClicked = treeParametrizing(wParamTree).SelectedNode

		If bMaskOn = True Then _
			Params.ToggleMask(False)

		ClearList()

        ' Refills the list from the tree's selected node. With no selection the list stays empty
        ' and only the row count is recomputed.
        If treeParametrizing(wParamTree).SelectedNode IsNot Nothing Then
            NodeClick(wParamTree, treeParametrizing(wParamTree).SelectedNode)
        Else
            Params.RowsCountChange(_sevList_0, True, False, False)

        End If
	End Sub
	''' <summary>
	''' Removes the selected parameters from the lists. With bShowMsg the user confirms with a
	''' plural or singular message, and No aborts before anything changes; an empty selection
	''' returns at once.
	''' </summary>
	Public Sub CutList(ByRef bShowMsg As Boolean, ByRef sObj As C1FlexGrid) Implements IFlexGridWithFilter.CutList
		Dim sTmp As C1FlexGrid
		Dim iFoundRow As Integer
		Dim NumRows As Integer
		Dim bParamFieldChanged As Boolean

		NumRows = sObj.Rows.Selected.Count
		If NumRows = 0 Then Exit Sub

		If bShowMsg Then

			If NumRows > 1 Then
				If NORROLIXMsgBox(sLanguage(857), vbYesNo + vbExclamation, Text, -1) = MsgBoxResult.No Then _
					Exit Sub
			Else
				If NORROLIXMsgBox(sLanguage(1276), vbYesNo + vbExclamation, Text, -1) = MsgBoxResult.No Then _
					Exit Sub
			End If
		End If

		' Each selected parameter is first marked as no longer in a list, whichever removal path
		' follows.
		For Each oRow As Row In sObj.Rows.Selected
			sParams(oRow.UserData).bParamInList = False
		Next

		If bParamList Then
			sObj.BeginUpdate()
			sTmp = _sevList_0

			For Each oRow As Row In sObj.Rows.Selected
				' The search runs on the Number column and starts after the header row when
				' bListColumnHeaders is set. A result of 0 or less, including not found, removes
				' nothing.
				iFoundRow = sObj.FindRow(sParams(oRow.UserData).lNumber, CInt(IIf(bListColumnHeaders, 1, 0)), sObj.Cols("Number").Index, False)
				If sParams(oRow.UserData).bParamField Then bParamFieldChanged = True
				If iFoundRow > 0 Then _
											sObj.Rows.Remove(iFoundRow)

				iFoundRow = sTmp.FindRow(sParams(oRow.UserData).lNumber, CInt(IIf(bListColumnHeaders, 1, 0)), sTmp.Cols("Number").Index, False)

				If iFoundRow > 0 Then sTmp.Rows.Remove(iFoundRow)
			Next

			sObj.EndUpdate()
		Else
			' Without the list panel, the mask of the list form indexed by this grid's form Tag
			' does the removal.
			frmLvwListe(Convert.ToInt32(sObj.FindForm().Tag)).RemoveFromMask()
		End If

		SaveFile(False)
		Params.RowsCountChange(sObj, True, False, False)
	End Sub

	''' <summary>
	''' Creates a new, uniquely named .cfg list file in the folder of the clicked node and adds a
	''' matching tree node, which opens for renaming.
	''' </summary>
	Private Sub AddSubFolder()
		Dim FileNr As Short
		Dim iList As Short, iListCount As Integer
		Dim iFolder As Integer
		Dim iUnique As Int16 = 0
		Dim newNode As TreeNode

		Try
			Dim tmpPath As String = ""
			Dim copyofNodeText As String = ""

			tmpPath = sLanguage(846)

			' Needs both a clicked node and a chosen list folder.
			If nNodeClicked Is Nothing Or CStr(cmbParamList.Value) = "" Then Exit Sub

			If nNodeClicked.Parent Is Nothing Then
				copyofNodeText = nNodeClicked.Name
			Else
				' Map, curve and sensor nodes sit one level deeper, so their folder is the
				' grandparent node; other child nodes use their parent.
				If StartsWithOfAny(nNodeClicked.Tag.ToString(), New String() {"map", "curve", "sensor"}) Then
					copyofNodeText = nNodeClicked.Parent.Parent.Name
				Else
					copyofNodeText = nNodeClicked.Parent.Name
				End If
			End If

			If Files.CreateDirectory(sCustomerParamPath + "\" + copyofNodeText) = False Then
				Exit Sub
			End If


			copyofNodeText = copyofNodeText & "\" & tmpPath
			iUnique = 0
			tmpPath = copyofNodeText

			' Appends 1, 2, … to the default name until no .cfg file by that name exists. For
			' example, if "Name.cfg" exists, "Name1.cfg" is tried next.
			While File.Exists(sCustomerParamPath & "\" & copyofNodeText & ".cfg")
				iUnique = iUnique + 1

				copyofNodeText = tmpPath & iUnique.ToString
			End While

			newNode = AddNodeAutoKey(treeParametrizing(1), copyofNodeText, 11S, Nothing, Nothing, Nothing, 2, 9, True, "cfg", Nothing)
			With newNode

				sNewNodePath = sCustomerParamPath & "\" & copyofNodeText & ".cfg"
				FileNr = CShort(FreeFile())
				FileOpen(FileNr, sCustomerParamPath & "\" & copyofNodeText & ".cfg", OpenMode.Output, OpenAccess.Write)
				' With the mask on, the file receives column 0 of each of the four list grids,
				' from row 2 up to the count stored in that grid's Tag. Otherwise the file is
				' created empty.
				If bMaskOn = True Then
					For iList = 0 To 3
						iListCount = CInt(frmLvwListe(iList)._sevList_0.Tag)
						For iFolder = 2 To iListCount
							PrintLine(FileNr, frmLvwListe(iList)._sevList_0.Item(iFolder, 0).ToString())
						Next iFolder
					Next iList
				End If

				FileClose(FileNr)

				' The new node is clicked before sorting, and then selected and put into label
				' edit so the user can name it at once.
				NodeClick(1S, newNode)

				'Mit Sortierung
				SortTreeviewOfParametrizing()

				'Erzeugter Knoten markieren
				.Parent?.Expand()
				treeParametrizing(1).SelectedNode = newNode
				treeParametrizing(1).LabelEdit = True
				.BeginEdit()

			End With

		Catch ex As System.Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub


End Class
