' Handles editing, keyboard input, sorting and context menus for the parameter list grids and the
' parameter tree of the parametrizing form. Each list row stores an index into sParams in its
' UserData, and the edit, key and row-change handlers use that index to reach the parameter behind
' the row. The grid's Tag holds the count of filled rows, so filled rows end at Tag + Rows.Fixed -
' 1 and the rows below it are blank. The edit and key handlers use that limit to cancel edits and
' stop the Down key. MakeContextMenuList and MakeContextMenuTree each first hide or disable their
' items, then turn items back on from the form state and the selected row or node.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports PLC
Imports Microsoft.VisualBasic.FileIO
Imports System.ComponentModel
Imports System.Windows.Forms.DataGridView
Imports HwParameters.Parameters

Partial Class frmParametrizing
    Inherits System.Windows.Forms.Form
    Implements IFlexGridWithFilter

#Region "Sortierung in grid, Kurven erstellen"

    ''' <summary>
    ''' Writes an edited Value cell back to its parameter. Combo cells are decoded through the cell
    ''' style's DataMap, and hex, text and numeric parameters are written differently; any exception
    ''' is shown in a message box.
    ''' </summary>
    Private Sub sevList_AfterEdit(eventSender As Object, EventArgs As RowColEventArgs) Handles _sevList_0.AfterEdit
        Dim sevList As C1.Win.C1FlexGrid.C1FlexGrid = CType(eventSender, C1FlexGrid)

        Try
            With sevList
                If .Cols(EventArgs.Col).Name = "Value" Then
                    ' The row's UserData is the index into Kommunikation.sParams, so this block
                    ' edits the parameter shown in that row.
                    With Kommunikation.sParams(CInt(.Rows(EventArgs.Row).UserData))
                        Dim sValue, sValue_SetParameter, sValue_SetDescriptionValue As String

                        ' in a combobox for all or bit parameters 
                        If (.lParValDescriptionIndex <> 0) And (sevList.GetCellStyle(EventArgs.Row, EventArgs.Col) IsNot Nothing) AndAlso sevList.GetCellStyle(EventArgs.Row, EventArgs.Col).Name = "csCombo" Then

                            sValue = sevList.GetData(EventArgs.Row, EventArgs.Col).ToString

                            If bBitParamsInClearText Then

                                ' With clear-text bit parameters, the picked key may have no map
                                ' entry; in that case the raw cell text is used as the value.
                                If sevList.GetCellStyle(EventArgs.Row, EventArgs.Col).DataMap(sValue) Is Nothing Then
                                    sValue_SetParameter = Trim(sValue)
                                Else
                                    sValue_SetDescriptionValue = sevList.GetCellStyle(EventArgs.Row, EventArgs.Col).DataMap(sValue).ToString

                                    ' The map text starts with the key itself, so its first
                                    ' sValue.Length characters are cut off and the rest, trimmed,
                                    ' is the value, e.g. key "ab" with map text "ab 12" gives
                                    ' Substring(2) = " 12", then "12".
                                    sValue_SetParameter = Trim(sValue_SetDescriptionValue.Substring(sValue.Length))
                                End If

                            Else
                                sValue_SetParameter = Trim(sValue)
                            End If

                            ' An empty combo value writes nothing and only refreshes the row
                            ' through SetParamInList, so a cancelled edit leaves the stored value
                            ' as it was.
                            If sValue <> "" Then
                                If .bHexValue Then
                                    ' The trailing "&" makes Val read the hex literal as a Long,
                                    ' so "FFFF" gives 65535 rather than the negative Integer -1.
                                    SetValue(.lNumber, Val("&H" & Trim(sValue_SetParameter) & "&"), 0)
                                Else
                                    SetValue(.lNumber, TextToDouble(sValue_SetParameter), 0)
                                End If

                            Else
                                'no change in Value -- only for edit (else cancel has not found new value) 
                                SetParamInList(CInt(sevList.Rows(EventArgs.Row).UserData), False)
                            End If

                        Else

                            ' no combo
                            If sevList(EventArgs.Row, EventArgs.Col) <> "" Then
                                ' change value
                                If .bHexValue Then
                                    SetValue(.lNumber, Val("&H" & Trim((sevList(EventArgs.Row, EventArgs.Col))) & "&"), 0)
                                Else
                                    If .bText Then
                                        SetTextValue(.lNumber, (sevList(EventArgs.Row, EventArgs.Col)), 0)
                                    Else
                                        ' Numeric parameters only accept text that IsNumeric
                                        ' passes; anything else is dropped without a message and
                                        ' the row is still refreshed below.
                                        If IsNumeric(sevList(EventArgs.Row, EventArgs.Col)) Then
                                            SetValue(.lNumber, TextToDouble((sevList(EventArgs.Row, EventArgs.Col))), 0)

                                        End If
                                    End If
                                End If
                            Else

                                ' An emptied cell is only written when the parameter is a text
                                ' field, which lets a text parameter be cleared to "".
                                If .bParamField And .bText Then
                                    SetTextValue(.lNumber, (sevList(EventArgs.Row, EventArgs.Col)), 0)
                                End If
                            End If

                            ' Runs for every non-combo edit, including dropped input, so the row
                            ' is refreshed from the parameter after every non-combo edit.
                            SetParamInList(CInt(sevList.Rows(EventArgs.Row).UserData), False)

                        End If

                    End With

                End If
            End With
            ' Set after each AfterEdit that got through without an exception, whatever column was
            ' edited.
            bFlxGrdOut = True

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the list: Ctrl+T jumps to the Name column and runs the double-click
    ''' action, Delete cuts rows when wParamTree is 1, Enter moves to the Value column, and paging
    ''' or stepping past the filled rows is blocked.
    ''' </summary>
    Private Sub sevList_KeyDown(eventSender As Object, EventArgs As KeyEventArgs) Handles _sevList_0.KeyDown
        Dim sevList As C1.Win.C1FlexGrid.C1FlexGrid = CType(eventSender, C1FlexGrid)

        RowsCountNotEmpty(sevList, False)

        Try
            With sevList
                If (EventArgs.KeyCode = Keys.T And EventArgs.Control) Then
                    sevList.Col = .Cols("Name").Index
                    Call sevList_DoubleClick(sevList, New System.EventArgs())

                Else
                    If EventArgs.KeyCode = Keys.Delete Then
                        If wParamTree = 1 Then
                            'cut
                            CutList(True, sevList)
                        End If

                    Else
                        If EventArgs.KeyCode = Keys.Enter Then
                            sevList.Col = .Cols("Value").Index
                        Else
                            If EventArgs.KeyCode = Keys.Down Then
                                ' Tag holds the count of filled rows, so with Rows.Fixed = 1 and
                                ' Tag = 5 the last filled row is 5; Down is swallowed from row 5
                                ' onward so the cursor never enters the blank rows.
                                If sevList.RowSel >= sevList.Tag + sevList.Rows.Fixed - 1 Then EventArgs.Handled = True
                            ElseIf (EventArgs.KeyCode = Keys.Next) Or (EventArgs.KeyCode = Keys.Prior) Then
                                ' PageDown (Keys.Next) and PageUp (Keys.Prior) are always
                                ' swallowed.
                                EventArgs.Handled = True
                            End If
                        End If
                    End If
                End If
            End With

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Key handling inside the open text editor of a parameter without a value description (combo
    ''' parameters are left alone): Up/Down step the value, Left/Right adjust the caret.
    ''' </summary>
    Private Sub sevList_KeyDownEdit(eventSender As Object, eventArgs As KeyEditEventArgs) Handles _sevList_0.KeyDownEdit
        Dim sevList As C1.Win.C1FlexGrid.C1FlexGrid = CType(eventSender, C1FlexGrid)

        Dim myCtl As Control

        myCtl = sevList.Editor

        Try

            If sParams(CInt(sevList.Rows(eventArgs.Row).UserData)).lParValDescriptionIndex = 0 Then
                Dim ctlTxt As TextBox = CType(myCtl, TextBox)
                If (eventArgs.KeyCode = Keys.Up Or eventArgs.KeyCode = Keys.Down) And TypeOf myCtl Is TextBox Then
                    With sParams(CInt(sevList.Rows.Item(sevList.Row).UserData))
                        ' ParamValueStepChange returns the stepped value as text; selecting it all
                        ' means the next typed key replaces it, and Handled stops the grid from
                        ' also moving rows.
                        myCtl.Text = ParamValueStepChange(.lNumber, New KeyEventArgs(eventArgs.KeyData), 0)
                        ctlTxt.SelectAll()
                        eventArgs.Handled = True

                    End With
                Else
                    ' Handled stays False for Left and Right, so these caret changes happen before
                    ' the editor processes the key itself.
                    If eventArgs.KeyCode = Keys.Right And TypeOf myCtl Is TextBox Then

                        ' For Right: text of length 0 or 1 puts the caret at 0; a caret at the end
                        ' steps back one; a fully selected text collapses to the position before
                        ' the last character.
                        If ctlTxt.TextLength <= 1 Then
                            ctlTxt.Select(0, 0)
                        ElseIf ctlTxt.SelectionStart >= ctlTxt.TextLength Then
                            ctlTxt.SelectionStart -= 1
                        ElseIf ctlTxt.SelectionLength = ctlTxt.TextLength Then
                            ctlTxt.SelectionStart = ctlTxt.TextLength - 1
                        End If
                    Else
                        If eventArgs.KeyCode = Keys.Left And TypeOf myCtl Is TextBox Then
                            ' For Left: a one-character text puts the caret after it, and a caret
                            ' at 0 moves forward by one.
                            If ctlTxt.TextLength = 1 Then
                                ctlTxt.Select(ctlTxt.Text.Length, 0)
                            ElseIf ctlTxt.SelectionStart <= 0 Then
                                ctlTxt.SelectionStart += 1
                            End If
                        End If
                    End If
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Decides whether an edit may start: it blocks edits in blank rows and during a drop, attaches
    ''' focus handling to the filter row's editor, and passes other cells on to StartEditInGrid.
    ''' </summary>
    Private Sub sevList_StartEdit(sender As Object, e As RowColEventArgs) Handles _sevList_0.StartEdit

        Dim sevList As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1FlexGrid)

        'cancel if empty list and bDropDataInList -- drop in empty list by cut /paste from frmParametrizingFile
        If e.Row > sevList.Tag + sevList.Rows.Fixed - 1 Or bDropDataInList Then
            ' The drop flag is reset right away, so it cancels only the one edit started by the
            ' drop.
            e.Cancel = True
            bDropDataInList = False
            Exit Sub
        End If

        ' With filled rows and the filter row turned on, editing the filter row hooks
        ' EditorLostFocus on the editor; every other edit gets an empty ContextMenu instead of the
        ' editor's default menu.
        If sevList.Tag > sevList.Rows.Fixed - 1 AndAlso Definitionen.bListFilterRow AndAlso e.Row = FilterRowIndex Then
            AddHandler sevList.Editor.LostFocus, AddressOf EditorLostFocus
        Else
            sevList.Editor.ContextMenu = New ContextMenu
        End If

        ' StartEditInGrid only runs when the hit test reports a cell and the row is below the
        ' fixed rows.
        If sevList.HitTest.Type = HitTestTypeEnum.Cell And e.Row > sevList.Rows.Fixed - 1 Then StartEditInGrid(sevList, e)

    End Sub

    ''' <summary>
    ''' Follows the current cell: once the form is loaded, it shows the focused row's parameter in
    ''' the input line and sets up the Value column as a combo or as plain right-aligned text.
    ''' </summary>
    Private Sub sevList_RowColChange(sender As Object, e As EventArgs) Handles _sevList_0.RowColChange
        Dim sevList As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1FlexGrid)

        Try
            If bFormIsLoaded Then
                With sevList
                    If .Rows.Count > .Rows.Fixed And .Row > 0 Then
                        If .Rows(.Row).UserData IsNot Nothing Then

                            ' The input line only reloads when the grid has focus and the row's
                            ' parameter number differs from lSelectedNumber.
                            If lSelectedNumber <> sParams(CInt(.Rows(.Row).UserData)).lNumber And sevList.Focused Then
                                'display parameter in inputline
                                SetParamInInputLine(sParams(CInt(.Rows(.Row).UserData)).lNumber)
                            End If

                            With sParams(CInt(.Rows(.Row).UserData))

                                'set combo bit in list
                                If (.lParValDescriptionIndex <> 0) And (sevList.Col = sevList.Cols("Value").Index) And (sevList.Focused) And Not (sParams(CInt(sevList.Rows(sevList.Row).UserData)).wListNumber = 1) Then
                                    ' A combo is only set up for a parameter with a value
                                    ' description, in the Value column, with focus, and when its
                                    ' wListNumber is not 1.
                                    SetComboInList(sevList)
                                Else
                                    ' The DataMap belongs to the whole column, so it is cleared
                                    ' here to keep a previous row's combo from showing up on this
                                    ' row.
                                    sevList.Cols("Value").DataMap = Nothing
                                    sevList.Cols("Value").TextAlign = TextAlignEnum.RightCenter
                                End If
                            End With
                        End If
                    End If
                End With
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' While scrolling, the tip shows the sort key of the row: column 0 when sorted by Number,
    ''' column 1 when sorted by Name; other sort columns set no text, and with no sort the tip is
    ''' cancelled.
    ''' </summary>
    Private Sub _sevList_ShowScrollTip(sender As Object, e As ToolTipEventArgs) Handles _sevList_0.ShowScrollTip
        Dim sevList As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1FlexGrid)
        'cancel tooltip if sorting is not active
        If sevList.SortColumn Is Nothing Then
            e.Cancel = True
            'display value of sorted column 
        Else
            'Number
            If sevList.SortColumn.Name = "Number" Then
                If sevList(e.Row, 0) IsNot Nothing Then e.ToolTipText = sevList(e.Row, 0).ToString
                'Name
            ElseIf sevList.SortColumn.Name = "Name" Then
                If sevList(e.Row, 1) IsNot Nothing Then e.ToolTipText = sevList(e.Row, 1).ToString
            End If
        End If

    End Sub

    'sticky contextmenu
    Public Sub MakeContextMenuList(ByRef sObj As C1FlexGrid, iVisibledRowsCount As Integer) Implements IFlexGridWithFilter.MakeContextMenuList
        ' The iVisibledRowsCount argument is used as the selected count; with 0, the menu stays
        ' hidden unless the form state allows pasting into an empty list.
        Dim bParamSelect As Boolean
        Dim iSelectedCount As Integer = iVisibledRowsCount

        'for sort and duplicate not need mentudate, only disable menuitems
        MenuItemCut.Enabled = False
        MenuItemCopy.Enabled = False
        MenuItemPaste.Enabled = False
        MenuItemSelectAll.Enabled = False
        MenuItemDel.Enabled = False

        MenuItemCut.Visible = False
        MenuItemCopy.Visible = False
        MenuItemPaste.Visible = False
        MenuItemSelectAll.Visible = False
        ToolStripSeparator1.Visible = False
        ToolStripSeparator2.Visible = False
        MenuItemDel.Visible = False

        ' Items are first all hidden and disabled, so each early Exit Sub below leaves the menu
        ' hidden.
        RowsCountNotEmpty(sObj, False)

        bMaskOnly = False

        If iSelectedCount = 0 Then
            ' Not binds tighter than And, which binds tighter than Or: an empty list exits when
            ' neither bParametrizingActive nor bMaskOn is set, or when the paste buffer is empty.
            If Not bParametrizingActive And Not bMaskOn Or sListBuffer = "" Then Exit Sub
            If wParamTree = 0 And Not bMaskOn Then Exit Sub
            If wParamTree = 1 Then
                If treeParametrizing(1).SelectedNode Is Nothing Then Exit Sub
                If Not bMaskOn AndAlso treeParametrizing(1).SelectedNode.Parent Is Nothing Then Exit Sub
            End If
        End If

        'flexgrid only or mask only activ and a flexgridobj is current and the is owned by frmParametrizing, not by file
        If wParamTree = 1 And bParametrizingActive AndAlso ((Not bParamList AndAlso bMaskOn) OrElse (CType(sObj, Windows.Forms.Control).FindForm Is gfrmParametrizing)) Then

            'TreeView active?
            If treeParametrizing(1).SelectedNode Is Nothing Then
                bMaskOnly = True
            ElseIf treeParametrizing(1).SelectedNode.Parent Is Nothing Then
                If bMaskOn Then
                    bMaskOnly = True
                End If
            Else
                ' A tree node with a parent enables full editing; a root node enables it only in
                ' mask mode.
                bParamSelect = True

            End If

        Else
            If bMaskOn Then
                bMaskOnly = True
            Else
                If iSelectedCount = 0 Then Exit Sub
            End If
        End If

        If bParamSelect Then MenuItemCut.Visible = True

        MenuItemCut.Visible = True
        MenuItemCopy.Visible = True
        MenuItemPaste.Visible = True
        MenuItemSelectAll.Visible = True
        ToolStripSeparator1.Visible = True
        ToolStripSeparator2.Visible = True
        MenuItemDel.Visible = True

        ' In edit mode, Cut, Delete and Copy need a selected row whose index is above 0, and Paste
        ' needs a non-empty sListBuffer; otherwise the list is read-only and only Copy and Select
        ' All are enabled.
        If bParamSelect Or bMaskOnly Then
            If sObj.Rows.Selected.Count > 0 Then
                If sObj.Rows.Selected(0).Index > 0 Then
                    MenuItemCut.Enabled = True
                    MenuItemDel.Enabled = True
                    MenuItemCopy.Enabled = True
                End If
            End If

            If sListBuffer <> "" Then MenuItemPaste.Enabled = True
        Else
            MenuItemCopy.Enabled = True
            ToolStripSeparator1.Visible = True
            MenuItemSelectAll.Enabled = True
        End If

        ' Select All is enabled whenever the list has rows, in either mode.
        If iSelectedCount > 0 Then MenuItemSelectAll.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds the tree context menu for the selected node: a null node keeps only New Folder
    ''' enabled, file nodes get file actions, and "cfg" nodes below the top level get link submenus
    ''' built from sCurveLink, sMapLink and the sensor monitors.
    ''' </summary>
    Private Sub MakeContextMenuTree(ByVal SelectedNode As System.Windows.Forms.TreeNode)
        MenuItemNewSubfolder.Enabled = False
        MenuItemSaveFolder.Enabled = False
        MenuItemDeleteFolder.Enabled = False
        MenuItemLinkCurve.Enabled = False
        MenuItemLinkMap.Enabled = False
        MenuItemSensorMonitoring.Enabled = False
        MenuItemNewFolder.Enabled = True
        MenuItemSaveFolder.Visible = True
        MenuItemLinkCurve.Visible = True
        MenuItemLinkMap.Visible = True
        MenuItemSensorMonitoring.Visible = True

        MenuItemRenameFolder.Enabled = False
        MenuItemValueInCurveShow.Visible = False
        MenuItemValueInCurveShow.Enabled = False
        MenuItemParamLoad.Enabled = False
        MenuItemParamLoad.Visible = False
        MenuItemCopyFile.Enabled = False
        MenuItemCopyFile.Visible = False

        If SelectedNode Is Nothing Then
            Exit Sub
        End If

        'don't rename root of trees
        If Not StartsWithOfAny(SelectedNode.Tag.ToString, {"map", "curve", "sensor"}) Then MenuItemRenameFolder.Enabled = True

        ' Any selected node can be deleted, roots included.
        MenuItemDeleteFolder.Enabled = True

        Dim i As Integer

        ' File nodes (norrolix, crv, crvT) get file actions instead of the folder and link items.
        If EquallyOfAny(SelectedNode.Tag.ToString, {"norrolix", "crv", "crvT"}) Then
            MenuItemCopyFile.Enabled = True
            MenuItemCopyFile.Visible = True
            MenuItemSaveFolder.Visible = False
            MenuItemLinkCurve.Visible = False
            MenuItemLinkMap.Visible = False
            MenuItemSensorMonitoring.Visible = False

            Select Case SelectedNode.Tag.ToString
                Case "norrolix"
                    MenuItemParamLoad.Enabled = True
                    MenuItemParamLoad.Visible = True
                Case "crv", "crvT"
                    MenuItemValueInCurveShow.Visible = True
                    MenuItemValueInCurveShow.Enabled = True
                    ' The two texts come from sLanguage entries 1796 and 1797, chosen by the node
                    ' tag.
                    If SelectedNode.Tag.ToString = "crvT" Then _
                        MenuItemValueInCurveShow.Text = sLanguage(1796) Else _
                        MenuItemValueInCurveShow.Text = sLanguage(1797)
            End Select
        End If

        If SelectedNode.Parent Is Nothing Then
            'stay on top level
        Else
            If SelectedNode.Tag.ToString = "cfg" Then

                'link folder is root of configuration linked folder
                If UBound(sCurveLink) > 0 Then

                    ' sCurveLink is read from index 1; with UBound 3 the loop runs i = 0 to 2 and
                    ' adds entries 1 to 3, so entry i + 1 sits at item position i.
                    MenuItemLinkCurve.Enabled = True
                    MenuItemLinkCurve.DropDownItems.Clear()

                    For i = 0 To UBound(sCurveLink) - 1
                        'subfolder exist?
                        If SelectedNode.Nodes.Count > 0 AndAlso SelectedNode.Nodes.ContainsKey(SelectedNode.Name + "\" + sCurveLink(i + 1).sName) Then
                            MenuItemLinkCurve.DropDownItems.Add(sCurveLink(i + 1).sName, Nothing, AddressOf MenuItemLinkCurve_click)
                            ' A link that already has a subfolder under this node (key Name\sName)
                            ' is listed but disabled, so the same link cannot be added twice.
                            MenuItemLinkCurve.DropDownItems(i).Enabled = False
                        Else
                            MenuItemLinkCurve.DropDownItems.Add(sCurveLink(i + 1).sName, Nothing, AddressOf MenuItemLinkCurve_click)
                        End If
                    Next
                End If

                If UBound(sMapLink) > 0 Then

                    MenuItemLinkMap.Enabled = True
                    MenuItemLinkMap.DropDownItems.Clear()

                    For i = 0 To UBound(sMapLink) - 1
                        'subfolder exist?
                        If SelectedNode.Nodes.Count > 0 AndAlso SelectedNode.Nodes.ContainsKey(SelectedNode.Name + "\" + sMapLink(i + 1).sName) Then
                            MenuItemLinkMap.DropDownItems.Add(sMapLink(i + 1).sName, Nothing, AddressOf MenuItemLinkMap_click)
                            ' Same rule as the curve links: sMapLink entries start at 1, and an
                            ' existing subfolder disables its item.
                            MenuItemLinkMap.DropDownItems(i).Enabled = False
                        Else
                            MenuItemLinkMap.DropDownItems.Add(sMapLink(i + 1).sName, Nothing, AddressOf MenuItemLinkMap_click)
                        End If
                    Next
                End If

                If Not (oSensorMonitorNumber Is Nothing) Then

                    MenuItemSensorMonitoring.Enabled = True
                    MenuItemSensorMonitoring.DropDownItems.Clear()

                    For i = 0 To oSensorMonitorNumber.Count - 1
                        ' Monitors with a category outside sConfig or an empty config name are
                        ' skipped, so item positions don't follow i; the disabling below therefore
                        ' uses the last added item rather than index i.
                        If sConfig.Count > oSensorMonitorNumber.Item(i).lCategoryOfMonitoring Then
                            If sConfig(oSensorMonitorNumber.Item(i).lCategoryOfMonitoring).sName <> "" Then
                                'subfolder exist?
                                If SelectedNode.Nodes.Count > 0 AndAlso SelectedNode.Nodes.ContainsKey(SelectedNode.Name + "\" + sConfig(oSensorMonitorNumber.Item(i).lCategoryOfMonitoring).sName) Then
                                    MenuItemSensorMonitoring.DropDownItems.Add(sConfig(oSensorMonitorNumber.Item(i).lCategoryOfMonitoring).sName, Nothing, AddressOf MenuItemSensorMonitoring_click)
                                    MenuItemSensorMonitoring.DropDownItems(MenuItemSensorMonitoring.DropDownItems.Count - 1).Enabled = False
                                Else
                                    MenuItemSensorMonitoring.DropDownItems.Add(sConfig(oSensorMonitorNumber.Item(i).lCategoryOfMonitoring).sName, Nothing, AddressOf MenuItemSensorMonitoring_click)

                                End If
                            End If
                        End If
                    Next
                End If

                MenuItemNewSubfolder.Enabled = True
                ' Save Folder is only offered in mask mode.
                If bMaskOn Then MenuItemSaveFolder.Enabled = True
            End If
        End If

        ' New Subfolder ends up enabled for every non-null node, top level included.
        MenuItemNewSubfolder.Enabled = True
    End Sub

    ''' <summary>
    ''' Matches the clicked item's text against the sCurveLink names (from index 1) and calls
    ''' AddLink for each match, so duplicate names add each one.
    ''' </summary>
    Private Sub MenuItemLinkCurve_click(sender As System.Object, e As System.EventArgs)
        Dim i As Integer

        For i = 0 To UBound(sCurveLink) - 1
            If sCurveLink(i + 1).sName = sender.ToString Then
                AddLink(sCurveLink(i + 1))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same as the curve handler, using sMapLink.
    ''' </summary>
    Private Sub MenuItemLinkMap_click(sender As System.Object, e As System.EventArgs)
        Dim i As Integer

        For i = 0 To UBound(sMapLink) - 1
            If sMapLink(i + 1).sName = sender.ToString Then
                AddLink(sMapLink(i + 1))
            End If
        Next

    End Sub

    ''' <summary>
    ''' Finds the first sConfig entry whose name matches the clicked item and links it with an index
    ''' of the form "sensor " &amp; i, e.g. sConfig(4) gives "sensor 4"; Exit For stops at the first
    ''' match.
    ''' </summary>
    Private Sub MenuItemSensorMonitoring_click(sender As System.Object, e As System.EventArgs)
        Dim i As Integer

        For i = 0 To sConfig.Count - 1
            If sConfig(i).sName = sender.ToString Then
                Dim Link As LinkType
                With Link
                    .sIndex = "sensor " & i
                    .sName = sender.ToString
                End With

                AddLink(Link)
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Before the new sort runs, if the column differs from the last sorted one, the grid is first
    ''' sorted descending by that previous column, so the new sort starts from that order.
    ''' </summary>
    Private Sub _sevList_BeforeSort(sender As Object, e As SortColEventArgs) Handles _sevList_0.BeforeSort
        Dim sevList As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1FlexGrid)

        RowsCountNotEmpty(sevList, True)
        If iSortCol <> e.Col Then sevList.Sort(SortFlags.Descending, iSortCol)

    End Sub

    ''' <summary>
    ''' Stores the sorted column in iSortCol so the next BeforeSort can compare against it.
    ''' </summary>
    Private Sub _sevList_AfterSort(sender As Object, e As SortColEventArgs) Handles _sevList_0.AfterSort
        Dim sevList As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1FlexGrid)

        RowsCountChange(sevList, True, False, True)
        iSortCol = e.Col

    End Sub

#End Region

End Class
