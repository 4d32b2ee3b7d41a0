' Handles the mouse, keyboard, focus and drag-and-drop events of the parameter grid and the
' parametrizing tree views, and sets up file-system watchers on the customer parameter folder. A
' left press runs BeforeMouseDown, which calls BeginUpdate and records pMousePos, and then
' MouseDown, which calls EndUpdate. A right release in MouseUp rebuilds the context menu and
' stores the grid in cmGrid.Tag, where the menu item handlers read it. Moving the mouse with the
' right button held more than 5 pixels copies the rows into sListBuffer and starts DoDragDrop. The
' tree's DragOver and DragLeave keep nNodeClicked and bInOutTreeview up to date, and the drop
' handlers and QueryContinueDrag read them. Watcher events arrive off the UI thread and are passed
' to it with Invoke.
Option Strict Off
Option Explicit On

Imports System.IO
Imports C1.Win.C1FlexGrid
Imports C1.C1Zip
Imports C1.Win.C1Input
Imports HwParameters.Parameters

Partial Friend Class frmParametrizing
    Inherits System.Windows.Forms.Form
    Implements IFlexGridWithFilter

    'Mouse-Click in sevList
    Private Sub _sevList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _sevList_0.MouseClick
        ' **********************************************************************************
        ' Beschreibung: Klick-Event für alle sevList-Methoden.
        ' **********************************************************************************

        Dim bounds As Rectangle

        ' Stays Nothing unless both MouseRow and MouseCol are non-negative, so the icon test below
        ' is skipped when the mouse is outside the grid's cells.
        Dim imgIconStar As Image = Nothing
        Dim sevSender As C1FlexGrid

        sevSender = CType(sender, C1FlexGrid)

        Try

            If e.Button = Windows.Forms.MouseButtons.Left Then
                If sevSender.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
                    ' Only the "Number" column carries the mask icon; the test uses the current
                    ' column (Col), which the click has already moved to.
                    If sevSender.Col = sevSender.Cols.IndexOf("Number") Then
                        If sevSender.MouseCol >= 0 And sevSender.MouseRow >= 0 Then
                            imgIconStar = sevSender.GetCellImage(sevSender.MouseRow, sevSender.MouseCol)
                        End If

                        If Not imgIconStar Is Nothing Then
                            bounds = sevSender.GetCellRect(sevSender.MouseRow, sevSender.MouseCol)

                            ' The icon sits at the cell's left edge, so a click counts as hitting
                            ' it when X lies within the image width. Example: cell at X=100 with a
                            ' 16 px icon, so a click at 116 toggles the mask and a click at 117
                            ' does not.
                            If Not (e.X > bounds.X + imgIconStar.Width) Then
                                ' Klick auf Icon
                                sevList_DoubleClick(sevSender, New System.EventArgs())
                            End If
                        End If
                    End If

                End If
            End If
        Catch ex As Exception

            ' Any exception is shown to the user as its full text instead of being passed up to
            ' the event source.
            MessageBox.Show(ex.ToString())

        End Try

    End Sub

    ''' <summary>
    ''' cmGrid.Tag is set in _sevList_MouseUp just before the menu is shown, so every menu handler
    ''' here acts on the grid that was right-clicked.
    ''' </summary>
    Private Sub MenuItemSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSelectAll.Click
        Dim Liste As C1FlexGrid
        Liste = DirectCast(cmGrid.Tag, C1FlexGrid)
        SelectAllList(Liste)
    End Sub
    Private Sub MenuItemCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemCut.Click
        Dim Liste As C1FlexGrid
        Liste = DirectCast(cmGrid.Tag, C1FlexGrid)
        ' Cut copies the selection into the buffer first (True) and then removes the rows, so the
        ' rows can be pasted afterwards.
        CopyList(Liste, True)
        CutList(False, Liste)
    End Sub
    Private Sub MenuItemCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemCopy.Click
        Dim Liste As C1FlexGrid
        Liste = DirectCast(cmGrid.Tag, C1FlexGrid)
        CopyList(Liste, True)
    End Sub
    Private Sub MenuItemDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemDel.Click
        Dim Liste As C1FlexGrid
        Liste = DirectCast(cmGrid.Tag, C1FlexGrid)
        ' In mask-only mode, Delete takes the rows out of the mask through the list form whose
        ' index is stored in the grid's form Tag; otherwise the rows are cut without copying.
        If bMaskOnly = True Then
            frmLvwListe(Convert.ToInt32(Liste.FindForm.Tag)).RemoveFromMask()
        Else
            CutList(True, Liste)
        End If
    End Sub
    'Before Mouse-Down in sevList
    Private Sub sevList_BeforeMouseDown(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles _sevList_0.BeforeMouseDown
        ' **********************************************************************************
        ' Beschreibung: BeforeMouseDown-Event für alle sevList-Methoden.
        ' **********************************************************************************
        Dim lGridRow As Integer
        Dim lGridCol As Integer
        Dim sevSender As C1FlexGrid
        Dim bCtrlIsPress As Boolean

        sevSender = CType(sender, C1FlexGrid)

        lGridRow = sevSender.HitTest(e.X, e.Y).Row
        lGridCol = sevSender.HitTest(e.X, e.Y).Column

        ' The Ctrl state is read from Control.ModifierKeys at the moment of the press, not from
        ' the event arguments.
        If (Control.ModifierKeys And Keys.Control) > 0 Then bCtrlIsPress = True Else bCtrlIsPress = False

        'Wenn der Sender nicht aktiv ist, der aktivieren
        If sevSender.Focused = False Then sevSender.Focus()

        ' A plain left-click on a cell deselects every other selected row, so only the clicked row
        ' stays selected; zebra colours are redrawn because the row styles changed.
        If sevSender.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell And bCtrlIsPress = False And e.Button = MouseButtons.Left And sevSender.Rows.Selected.Count >= 1 Then
            For Each rowSel As Row In sevSender.Rows.Selected
                ' The selection is kept whole when the clicked row's first column is empty.
                If rowSel.Index <> lGridRow And Not sevSender(lGridRow, 0) Is Nothing Then
                    rowSel.Selected = False
                End If
            Next
            SetZebraColor(sevSender)
        End If

        If sevSender.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell And bCtrlIsPress = True Then
            ' Ctrl+click on an empty cell is cancelled, so empty rows can never join a
            ' multi-selection.
            If String.IsNullOrEmpty(CStr(sevSender(lGridRow, lGridCol))) Then e.Cancel = True
        Else
            If sevSender.HitTest(e.X, e.Y).Type = HitTestTypeEnum.ColumnHeader Then
                ' Clicks on the column header are cancelled, so the grid's own header handling
                ' never runs.
                e.Cancel = True
            Else
                If sevSender.HitTest(e.X, e.Y).Type <> HitTestTypeEnum.Scroll Then
                    ' BeginUpdate here is paired with EndUpdate in _sevList_MouseDown. pMousePos
                    ' is the drag start point that _sevList_MouseMove measures its 5-pixel
                    ' threshold against, and it is reset in _sevList_MouseUp. Clicks on the scroll
                    ' bars skip all of this.
                    sevSender.BeginUpdate()
                    pMousePos.X = e.X
                    pMousePos.Y = e.Y

                    RowsCountNotEmpty(sevSender, True)
                End If
            End If
        End If

    End Sub

    'Mouse-Down in sevList
    Private Sub _sevList_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _sevList_0.MouseDown
        ' **********************************************************************************
        ' Beschreibung: MouseDown-Event für alle sevList-Methoden.
        ' **********************************************************************************
        Dim sevSender As C1FlexGrid
        Dim lGridRow As Integer
        Dim lGridCol As Integer

        sevSender = CType(sender, C1FlexGrid)

        lGridRow = sevSender.HitTest(e.X, e.Y).Row
        lGridCol = sevSender.HitTest(e.X, e.Y).Column

        ' Closes the BeginUpdate opened in sevList_BeforeMouseDown, so the grid redraws again
        ' after the press.
        sevSender.EndUpdate()

        Params.RowsCountChange(sevSender, True, False, True)

        ' A click on the filter row selects that cell and opens its editor at once, so a single
        ' click starts typing a filter.
        If lGridRow = FilterRowIndex And bListFilterRow Then
            ' Die Filterzeile wurde angeklickt! Dann in die Zeile springen
            ' und gleich bearbeiten.
            sevSender.Select(lGridRow, lGridCol)
            sevSender.StartEditing()
        End If

        If lGridRow >= 0 Then

            ' The row's UserData holds the index into sParams; the current Row is used, which the
            ' press has already moved to the clicked row.
            Dim param As Kommunikation.Parameter = sParams(CInt(sevSender.Rows(sevSender.Row).UserData))

            ' The combo editor is switched on only for a parameter with a value description
            ' (non-zero lParValDescriptionIndex), in the "Value" column, in an editable focused
            ' grid, and for list numbers other than 1.
            If param.lParValDescriptionIndex <> 0 And lGridCol = sevSender.Cols("Value").Index And sevSender.AllowEditing And sevSender.Focused And Not param.wListNumber = 1 Then
                ' In "Combo" umschalten, wenn es sich
                ' um den Werteparameter handelt.
                If sevSender.GetCellStyle(lGridRow, lGridCol) Is Nothing OrElse sevSender.GetCellStyle(lGridRow, lGridCol).Name <> "csCombo" Then
                    ' Runs only when the cell does not already have the csCombo style, so repeated
                    ' clicks on the same cell do not rebuild it.
                    SetComboInList(sevSender)
                End If
            End If

        End If

    End Sub
    'Mouse-Up in sevList
    Private Sub _sevList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _sevList_0.MouseUp
        ' **********************************************************************************
        ' Beschreibung: MouseUp-Event für alle sevList-Methoden.
        ' **********************************************************************************
        Dim sevSender As C1FlexGrid
        Dim lGridRow As Integer
        Dim lGridCol As Integer

        sevSender = CType(sender, C1FlexGrid)

        lGridRow = sevSender.HitTest(e.X, e.Y).Row
        lGridCol = sevSender.HitTest(e.X, e.Y).Column

        ' A right-click focuses the grid here, because BeforeMouseDown has only focused it for the
        ' press that preceded it.
        If sevSender.Focused = False And e.Button = MouseButtons.Right Then sevSender.Focus()

        ' Pairs with the RowsCountNotEmpty(…, True) call made on the press in
        ' sevList_BeforeMouseDown.
        RowsCountNotEmpty(sevSender, False)

        ' Kontextmenü
        If e.Button = MouseButtons.Right Then

            If sevSender.HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
                ' A right-click on an unselected non-empty cell moves the current row there, so
                ' the menu acts on that row; a right-click inside the selection keeps the
                ' selection.
                If sevSender.Rows(lGridRow).Selected = False And Not sevSender(lGridRow, lGridCol) Is Nothing Then
                    sevSender.Row = lGridRow
                End If
            End If

            ' The menu is hidden, rebuilt from the current selection and the number of visible
            ' rows, and then shown again.
            Me.cmGrid.Visible = False

            MakeContextMenuList(sevSender, NumberOfVisibleRows(sevSender))

            ' Liste auf der gearbeitet wird.
            ' Für Zugriff in den Kontextmenüzeilen.
            Me.cmGrid.Tag = sevSender

            Me.cmGrid.Visible = True

        End If

        ' The grid's Tag holds the number of rows in use, so RowSel is clamped to the last such
        ' row. Example: Tag=10 and Fixed=1 give a limit of 10, so a selection dragged to row 14 is
        ' set back to 10.
        If sevSender.RowSel > sevSender.Tag + sevSender.Rows.Fixed - 1 Then
            sevSender.RowSel = CInt(sevSender.Tag + sevSender.Rows.Fixed - 1)
        End If

        ' Resetting the press position ends drag tracking until the next press.
        pMousePos.X = 0
        pMousePos.Y = 0

    End Sub
    'Copy, Paste and Cut in sevList
    Private Sub MenuItemPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPaste.Click
        ' **********************************************************************************
        ' Beschreibung: MenuItemPaste-Click-Event für alle sevList-Methoden.
        ' **********************************************************************************

        If bMaskOnly = True Then
            ' sListBuffer is the shared buffer that CopyList fills; in mask-only mode it goes into
            ' the mask instead of the list.
            AddListInMask(modParametrizing.sListBuffer)
        Else
            AddList(modParametrizing.sListBuffer)
        End If

    End Sub

    Private Sub treeParametrizing_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        ' **********************************************************************************
        ' Beschreibung: AfterSelect-Event für alle treeParametrizing-Methoden.
        ' **********************************************************************************
        Dim wIndex As Short
        ' Gets the index of the sending tree view within the treeParametrizing control array.
        wIndex = treeParametrizing.GetIndex(DirectCast(sender, TreeView)).Value

        ' Only keyboard selection loads a node here. It is skipped when the node equals
        ' nNodeClicked while the mask is on, so that node is not loaded again.
        If e.Action = TreeViewAction.ByKeyboard Then
            'If after select is by keyboard, it named as click.
            If nNodeClicked Is e.Node And Definitionen.bMaskOn = True Then Exit Sub
            NodeClick(wIndex, e.Node)
        End If

    End Sub

    Private Sub _sevList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _sevList_0.MouseMove
        ' **********************************************************************************
        ' Beschreibung: MouseMove-Event für alle sevList-Methoden.
        ' **********************************************************************************
        Dim sevSender As C1FlexGrid

        sevSender = CType(sender, C1FlexGrid)

        'Move start, send the copied rows.
        If e.Button = MouseButtons.Right And sevSender.RowSel > 0 Then
            'Verzögerung um Klick aufzufangen
            If Math.Abs(pMousePos.Y - e.Y) > 5 Then
                ' Ganze Zeilen kopieren!
                CopyList(sevSender, False)

                ' Ende der Verzögerung, in _tmrDragDrop.Tick
                tmrDragDrop.Enabled = True

                ' DoDragDrop returns only when the drop or cancel is complete, so the target
                ' handlers run before this line returns.
                sevSender.DoDragDrop(modParametrizing.sListBuffer, DragDropEffects.Copy)
            End If
        Else
            ' When no drag is running, the tooltip for the cell under the mouse is shown.
            ShowToolTipForCell(ToolTip1, sevSender, e)
        End If

    End Sub
    'DragDrop in treeParametrizing
    Private Sub treeParametrizing_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' **********************************************************************************
        ' Beschreibung: DragEnter-Event für alle treeParametrizing-Methoden.
        ' **********************************************************************************
        Dim wIndex As Short

        wIndex = treeParametrizing.GetIndex(DirectCast(sender, TreeView)).Value

        ' On tree 1 only file drops are accepted on entry; text drags get their effect from
        ' treeParametrizing_DragOver.
        If wParamTree = 1 Then
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub treeParametrizing_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim wIndex As Short
        Dim p As System.Drawing.Point

        wIndex = treeParametrizing.GetIndex(DirectCast(sender, TreeView)).Value

        p = New System.Drawing.Point
        p.X = e.X
        p.Y = e.Y

        ' Screen coordinates are converted to client coordinates to find the node under the
        ' cursor. nNodeClicked is shared with the drop handlers, which read it to choose the
        ' target folder.
        p = treeParametrizing.Item(wIndex).PointToClient(p)
        nNodeClicked = treeParametrizing.Item(wIndex).GetNodeAt(p)

        ' Marks the cursor as over a tree; treeParametrizing_DragLeave clears it, and
        ' sevList_QueryContinueDrag reads it on drop.
        bInOutTreeview = True

        If nNodeClicked IsNot Nothing Then
            ' Nodes tagged crv, norrolix or crvT never accept a drop.
            If Not (EquallyOfAny(nNodeClicked.Tag.ToString(), {"crv", "norrolix", "crvT"})) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If

        ' For a text drag over an accepting node, the tree is focused and the node is selected, so
        ' the user sees the target; root nodes are expanded to show their subfolders.
        If e.Effect = DragDropEffects.Copy And e.Data.GetDataPresent(DataFormats.Text) Then
            If nNodeClicked IsNot Nothing Then
                treeParametrizing.Item(wIndex).Focus()
                treeParametrizing.Item(wIndex).SelectedNode = nNodeClicked
                If nNodeClicked.Parent Is Nothing Then treeParametrizing.Item(wIndex).SelectedNode.Expand()
            End If
        End If

    End Sub

    Private Sub treeParametrizing_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim bAddNewSubFolder As Boolean
        Dim sFilePathINI As String
        Dim wIndex As Short

        wIndex = treeParametrizing.GetIndex(DirectCast(sender, TreeView)).Value

        ' File drops go to FileDrop. Any other drop is read as text, which for a drag started in
        ' the grid is the content of sListBuffer.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            FileDrop(e)
        Else
            sFilePathINI = CType(e.Data.GetData(DataFormats.Text, True), String)

            ' Kein Parent --> Parent ist die Hauptordner
            If nNodeClicked IsNot Nothing Then
                If nNodeClicked.Parent IsNot Nothing Then
                    ' A child node whose tag starts with map, curve or sensor loads its parent
                    ' folder and then reselects the dropped-on node. Any other child is loaded
                    ' directly.
                    If StartsWithOfAny(nNodeClicked.Tag.ToString(), {"map", "curve", "sensor"}) Then
                        ' Untermenüknoten (Kurve, Norrolix oder Sensor)
                        NodeClick(wIndex, nNodeClicked.Parent)
                        treeParametrizing.Item(1).SelectedNode = nNodeClicked
                    Else
                        ' Unterordner
                        NodeClick(wIndex, nNodeClicked)
                    End If
                Else
                    ' Dropping on a root (main folder) node creates a new subfolder under it.
                    bAddNewSubFolder = True
                End If
            Else
                ' Hauptordner erstellen
                AddMainFolder()
                ' Dropping onto empty tree space creates a main folder first and then a subfolder
                ' under it.
                bAddNewSubFolder = True
            End If

            ' A new subfolder starts with an empty list, and the mask is switched on for it.
            If bAddNewSubFolder Then
                ' Unterordner erstellen
                ClearList()
                AddSubFolder()
                If Definitionen.bMaskOn = False Then Definitionen.bMaskOn = True
            End If
            '------------------------------------------------------

            AddList(sFilePathINI)
            ' Remembers the drop target, so sevList_QueryContinueDrag and later drops can restore
            ' it.
            nNodeLastClicked = nNodeClicked
        End If
    End Sub

    Private Sub sevList_QueryContinueDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles _sevList_0.QueryContinueDrag
        ' **********************************************************************************
        ' Beschreibung: QueryContinueDrag-Event .
        ' **********************************************************************************

        If e.Action = DragAction.Cancel Then tmrDragDrop.Enabled = False
        ' On a drop the drag timer is stopped, and if the drop was not on a tree the previous
        ' selection is restored.
        If e.Action = DragAction.Drop Then
            ' This stops the timer started when the drag began. A cancelled drag stops it in the
            ' line above.
            tmrDragDrop.Enabled = False
            ' bInOutTreeview is False when the cursor left the tree or never entered it, so tree 1
            ' gets its last clicked node back.
            If bInOutTreeview = False Then
                ' Kein Drop im Baum -> Ursprünglichen Modus
                ' wiederherstellen.
                treeParametrizing.Item(1).Focus()
                treeParametrizing.Item(1).SelectedNode = nNodeLastClicked
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    Private Sub treeParametrizing_DragLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Tells sevList_QueryContinueDrag that the drop did not happen over the tree.
        bInOutTreeview = False

    End Sub

    Private Sub MakeFileDirWatch(ByVal sPath As String)
        ' **********************************************************************************
        ' Beschreibung: SubFloder und File ändern sich --> TreeView aktualisieren.
        ' Parameter()
        '      sPath: Pfad der geändert wird.
        ' **********************************************************************************

        Try
            ' Both watchers are disabled before being reconfigured, so no events come from the old
            ' path; for an empty or missing path they stay disabled.
            FlSysWatchMainSubFolder.EnableRaisingEvents = False
            FlSysWatchParamListFolder.EnableRaisingEvents = False

            If sPath.ToString = "" Then Exit Sub
            If Not IO.Directory.Exists(sPath) Then Exit Sub

            ' A folder directly under a drive root has a parent with no parent. Example: for
            ' C:\Params the parent is C:\, so C:\ is watched with filter "Params" and only that
            ' entry is watched; otherwise the parent folder is watched for all entries.
            If IO.Directory.GetParent(sPath).Parent Is Nothing Then
                ' Ableitung auf der Laufwerkebene (z.B. C:\)
                ' -> NICHT überwachen!
                FlSysWatchParamListFolder.Path = IO.Directory.GetParent(sPath).Root.FullName
                FlSysWatchParamListFolder.Filter = IO.Path.GetFileName(sPath)
            Else
                FlSysWatchParamListFolder.Path = IO.Directory.GetParent(sPath).FullName
                FlSysWatchParamListFolder.Filter = "*.*"
            End If

            ' The outer watcher sees only directory names and security at the parent level, which
            ' covers renaming or deleting the watched folder itself; the inner watcher below
            ' covers files and folders in the whole subtree.
            FlSysWatchParamListFolder.IncludeSubdirectories = False
            FlSysWatchParamListFolder.NotifyFilter = IO.NotifyFilters.DirectoryName Or IO.NotifyFilters.Security

            FlSysWatchParamListFolder.EnableRaisingEvents = True
            FlSysWatchMainSubFolder.Path = sPath
            FlSysWatchMainSubFolder.IncludeSubdirectories = True
            FlSysWatchMainSubFolder.NotifyFilter = IO.NotifyFilters.FileName Or IO.NotifyFilters.DirectoryName Or IO.NotifyFilters.Security
            FlSysWatchMainSubFolder.EnableRaisingEvents = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub MainFolder_Deleted(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' **********************************************************************************
        ' Beschreibung: In cmbParamList, Ordnerliste aktualisieren.
        ' **********************************************************************************
        'Nur die erste Ebene muss berücksichtigt werden
        If FlSysWatchMainSubFolder.Path = e.FullPath Then
            Me.Invoke(New Action(AddressOf CustomerPathListRefresh))
            Me.Invoke(New Action(AddressOf MakeCustomerTree))
        End If
    End Sub

    Private Sub MainFolder_Renamed(ByVal sender As Object, ByVal e As System.IO.RenamedEventArgs)
        ' **********************************************************************************
        ' Beschreibung: In cmbParamList, Ordnerliste aktualisieren und Hautptorner Name verändern.
        ' **********************************************************************************
        If FlSysWatchMainSubFolder.Path = e.OldFullPath Then
            ' The new path is stored and selected in cmbParamList; Invoke is used only when the
            ' event arrives on a thread other than the combo's.
            sOldFullPath = e.FullPath
            If Me.cmbParamList.InvokeRequired Then
                Me.Invoke(New Action(Sub()
                                         Me.cmbParamList.SelectedItem = e.FullPath
                                     End Sub))
            Else
                Me.cmbParamList.SelectedItem = e.FullPath
            End If
        End If


    End Sub

    Private Sub MakeCustomerTree()

        ' Acts only when the current customer path no longer exists. The path is removed, the tree
        ' is rebuilt from the combo's value if there is one, and the list and mask are cleared in
        ' every case.
        If Not Directory.Exists(sCustomerParamPath) Then
            ' Pfad wird gelöscht bzw. umbenannt -> Pfad entfernen
            ' und Treeview entsprechend erstellen.
            CustomerPathRemove()

            If CStr(Me.cmbParamList.Value) <> "" Then
                sCustomerParamPath = CStr(Me.cmbParamList.Value)
                ' Drops onto tree 1 are allowed again for the new path.
                Me.treeParametrizing.Item(1).AllowDrop = True

                ' Baumstruktur erstellen
                GetCustomerTree(True)

                SortTreeviewOfParametrizing()
            End If

            ' Liste löschen
            ClearList()

            ' Maske löschen
            If bMaskOn = True Then ToggleMask(False)

        End If
    End Sub

    Private Sub SubFolderOrFile_Changed(ByVal sender As Object, ByVal e As System.IO.FileSystemEventArgs)
        ' **********************************************************************************
        ' Beschreibung: nur Ordner/File löschen --> TreeView aktualisieren.
        ' **********************************************************************************
        Me.Invoke(New Action(Of IO.FileSystemEventArgs)(AddressOf CustomerTreeRefresh), New Object() {e})
    End Sub

    Private Sub sevList_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _sevList_0.KeyPress
        ' **********************************************************************************
        ' Beschreibung: KeyPress-Event für alle sevList-Methoden.
        ' **********************************************************************************
        Dim lKeyValue As Integer
        Dim sevSender As C1FlexGrid
        Dim wChar As Integer

        sevSender = CType(sender, C1FlexGrid)

        ' A non-zero result means the typed key starts value input for the current row's
        ' parameter.
        lKeyValue = MainModule.GetKeyParValue(CShort(Asc(e.KeyChar)), "", 0, 0, sParams(CInt(sevSender.Rows(sevSender.Row).UserData)).lNumber)
        wChar = Asc(e.KeyChar.ToString.ToUpper)

        ' After upper-casing, only A–Z (65–90) control auto-search. Example: '5' (53) turns
        ' auto-search off; 'b' becomes 'B' (66) and starts a search in column 1 from the top,
        ' unless it is a value key.
        If wChar < 65 Or wChar > 90 Then
            sevSender.AutoSearch = AutoSearchEnum.None
        Else
            If lKeyValue = 0 Then
                sevSender.Col = 1
                sevSender.AutoSearch = AutoSearchEnum.FromTop
                sevSender.AutoSearchDelay = 1
                sevSender.Update()
            End If
        End If

        ' A value key moves focus to the main form's value box with the typed character as its
        ' text. Handled stops the grid from also processing the key.
        If lKeyValue <> 0 And gfrmMain.txtParaValue.Enabled Then

            With gfrmMain.txtParaValue
                .Focus()
                .Text = CStr(Chr(Asc(e.KeyChar)))
                ' Placing the selection start at the text length puts the caret after the typed
                ' character, so further typing appends to it.
                .Select(.Text.Length, 1)
            End With

            ' bFlxGrdOut is reset to Nothing once input has moved to the value box.
            bFlxGrdOut = Nothing
            e.Handled = True
        End If

    End Sub

    Private Sub sevList_BeforeDoubleClick(ByVal sender As Object, ByVal e As BeforeMouseDownEventArgs) Handles _sevList_0.BeforeDoubleClick
        ' **********************************************************************************
        ' Beschreibung: BeforeDoubleClick-Event für alle sevList-Methoden.
        ' **********************************************************************************
        Dim lGridRow As Integer

        Dim lGridCol As Integer

        Dim Liste As C1FlexGrid

        Liste = DirectCast(sender, C1FlexGrid)

        ' Uses the current Row and Col, which the preceding press has already set, rather than a
        ' hit test.
        lGridRow = Liste.Row
        lGridCol = Liste.Col

        Dim param As Kommunikation.Parameter

        If Liste.HitTest(e.X, e.Y).Type <> HitTestTypeEnum.Scroll Then
            If lGridCol = Liste.Cols("Value").Index Then
                param = sParams(CInt(Liste.Rows(Liste.Row).UserData))

                ' Parameters with list number 1 are never edited here; bit parameters get no
                ' direct editor, but a combo can still open for them.
                If Not param.wListNumber = 1 Then
                    If Not param.bBit Then
                        Liste.StartEditing()
                    End If
                    ' In "Combo" umschalten, wenn es sich
                    ' um den Werteparameter handelt.
                    If Not Liste.GetCellStyle(lGridRow, lGridCol) Is Nothing Then

                        ' For a combo cell the editor is started if needed and its list is dropped
                        ' down, so one double-click shows the choices.
                        If Liste.GetCellStyle(lGridRow, lGridCol).Name = "csCombo" Then
                            If Liste.Editor Is Nothing Then Liste.StartEditing()
                            Dim sevCombo As ComboBox = CType(Liste.Editor, ComboBox)
                            If sevCombo IsNot Nothing Then sevCombo.DroppedDown = True
                        End If

                    End If
                End If

            End If
        End If

    End Sub

    Private Sub sevList_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles _sevList_0.BeforeRowColChange

        With CType(sender, C1FlexGrid)

            ' csCombo is removed whenever the current cell is about to change, so only the cell
            ' prepared by SetComboInList has the combo; highlight trimming is set back to
            ' ellipsis.
            If Not .Styles.Item("csCombo") Is Nothing Then
                .Styles.Remove("csCombo")
                .Styles.Highlight.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
            End If

            If bFormIsLoaded = True Then
                ' Once the form is loaded, moving to a row from Fixed to Count−1 that has no
                ' UserData is cancelled, so the cursor stays on rows that hold a parameter.
                If e.NewRange.r1 >= .Rows.Fixed And e.NewRange.r1 < .Rows.Count Then

                    If .Rows(e.NewRange.r1).UserData Is Nothing Then e.Cancel = True

                End If
            End If
        End With
    End Sub

    'DragDrop in _sevList_0
    Private Sub sevList_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _sevList_0.DragDrop
        ' **********************************************************************************
        ' Beschreibung: DragDrop-Event für alle sevList-Methoden.
        ' **********************************************************************************
        Dim CustomerView As C1FlexGrid

        CustomerView = DirectCast(sender, C1FlexGrid)

        ' bDropDataInList is set on every drop into the grid, whether it carries files or text.
        bDropDataInList = True

        If e.Data.GetData(DataFormats.FileDrop) IsNot Nothing Then
            FileDrop(e)
        Else
            If e.Data.GetDataPresent(DataFormats.Text) Then

                Me.Focus()

                ' The dropped text itself is not read; sListBuffer, filled when the drag started,
                ' is what gets added.
                If Not String.IsNullOrEmpty(sListBuffer) Then

                    ' Kein Parent --> Parent ist die Hauptordner
                    If nNodeClicked Is Nothing Then
                        If treeParametrizing.Item(1).SelectedNode IsNot Nothing Then
                            nNodeClicked = treeParametrizing.Item(1).SelectedNode
                        End If
                    End If

                    ' Same target choice as treeParametrizing_DragDrop, but always on tree 1;
                    ' unlike that handler, the list is not cleared and the mask is not switched on
                    ' here.
                    If nNodeClicked IsNot Nothing Then
                        If nNodeClicked.Parent IsNot Nothing Then
                            If StartsWithOfAny(nNodeClicked.Tag.ToString(), {"map", "curve", "sensor"}) Then
                                NodeClick(1, nNodeClicked.Parent)
                            Else
                                NodeClick(1, nNodeClicked)
                            End If
                        Else
                            AddSubFolder()
                        End If
                    Else
                        AddMainFolder()
                        AddSubFolder()
                    End If

                    nNodeLastClicked = nNodeClicked
                    ' Tree 1 is reselected to the target, so it matches the list that AddList
                    ' fills.
                    Me.treeParametrizing.Item(1).SelectedNode = nNodeLastClicked

                    AddList(sListBuffer)

                End If
            End If
        End If

    End Sub
    'DragEnter in _sevList_0
    Private Sub sevList_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _sevList_0.DragEnter
        ' **********************************************************************************
        ' Beschreibung: DragEnter-Event für alle sevList-Methoden.
        ' **********************************************************************************

        If e.Data.GetData(DataFormats.FileDrop) IsNot Nothing Then
            e.Effect = DragDropEffects.Copy
        Else
            If e.Data.GetDataPresent(DataFormats.Text) Then
                If treeParametrizing.Item(1).SelectedNode IsNot Nothing And _
                    wParamTree = 1 AndAlso _
                    EquallyOfAny(treeParametrizing.Item(wParamTree).SelectedNode.Tag.ToString(), {"Common", "cfg"}) Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.None
                End If

            End If
        End If

    End Sub
    'GotFocus in _sevList_0
    Private Sub sevList_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _sevList_0.GotFocus
        ' **********************************************************************************
        ' Beschreibung: GotFocus-Event für alle sevList-Methoden.
        ' **********************************************************************************
        Dim sevSender As C1FlexGrid

        sevSender = DirectCast(sender, C1FlexGrid)

        ' Highlight is shown only while focused; sevList_LostFocus sets it back to Never.
        sevSender.HighLight = HighLightEnum.Always

        ' Runs only when the grid has rows beyond the fixed ones and the current row is one of
        ' them.
        If sevSender.Rows.Count > sevSender.Rows.Fixed And sevSender.Row > sevSender.Rows.Fixed - 1 Then

            ' The input line is updated only when a different parameter number becomes current.
            If lSelectedNumber <> sParams(CInt(sevSender.Rows(sevSender.Row).UserData)).lNumber And sevSender.Focused Then
                SetParamInInputLine(sParams(CInt(sevSender.Rows(sevSender.Row).UserData)).lNumber)
            End If

            Dim param As Kommunikation.Parameter = sParams(CInt(sevSender.Rows(sevSender.Row).UserData))

            If param.lParValDescriptionIndex <> 0 And sevSender.Col = sevSender.Cols("Value").Index And Not param.wListNumber = 1 Then

                ' The combo is set up on focus only when the cell has no style yet.
                If sevSender.GetCellStyle(sevSender.Row, sevSender.Col) Is Nothing Then
                    SetComboInList(sevSender)
                End If

            End If

        End If

    End Sub
    'LostFocus in _sevList_0
    Private Sub sevList_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _sevList_0.LostFocus
        ' **********************************************************************************
        ' Beschreibung: LostFocus-Event für alle sevList-Methoden.
        ' **********************************************************************************
        Dim sevSender As C1FlexGrid

        sevSender = DirectCast(sender, C1FlexGrid)

        sevSender.HighLight = HighLightEnum.Never

        ' Selected rows with an index above 1 get the focus-off style, so the selection stays
        ' visible in its unfocused look.
        For Each Liste As RowCol In sevSender.Rows.Selected
            If Liste.Index > 1 Then
                Liste.Style = sevSender.Styles.Item("SelectRowGridFocusOff")
            End If
        Next

        ' Removing csCombo here matches sevList_BeforeRowColChange, so no combo editor stays
        ' attached after focus leaves.
        If Not sevSender.Styles.Item("csCombo") Is Nothing Then
            sevSender.Styles.Remove("csCombo")
        End If
        ' bFlxGrdOut is set to False only when it already holds a value.
        If Not bFlxGrdOut Is Nothing Then bFlxGrdOut = False
    End Sub
    'AfterExpand in treeParametrizing
    Private Sub treeParametrizing_AfterExpand(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        ' **********************************************************************************
        ' Beschreibung: AfterExpand-Event für alle treeParametrizing-Methoden.
        ' **********************************************************************************
        Dim wIndex As Short
        wIndex = treeParametrizing.GetIndex(DirectCast(sender, TreeView)).Value

        ' Expanding a root node selects it, unless the selected node is a child of that root or is
        ' a root itself.
        If e.Node.Parent Is Nothing Then
            If treeParametrizing.Item(wIndex).SelectedNode IsNot Nothing Then
                If treeParametrizing.Item(wIndex).SelectedNode.Parent IsNot Nothing Then
                    If treeParametrizing.Item(wIndex).SelectedNode.Parent.Equals(e.Node) = False Then
                        treeParametrizing.Item(wIndex).SelectedNode = e.Node
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both menu items run the tree double-click handler on tree 1, with Nothing as the event
    ''' arguments.
    ''' </summary>
    Private Sub MenuItemParamLoad_Click(sender As System.Object, e As System.EventArgs) Handles MenuItemParamLoad.Click, MenuItemValueInCurveShow.Click
        treeParametrizing_DoubleClick(treeParametrizing.Item(1), Nothing)
    End Sub


    ''' <summary>
    ''' Double-click (also Ctrl+T and a click on the row's mask icon): takes the row's parameter into
    ''' the mask or out of it, then redraws the row and the mask menu state.
    ''' </summary>
    Private Sub sevList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _sevList_0.DoubleClick
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        ' Does nothing for fixed rows or for rows without UserData, so only rows that hold a
        ' parameter toggle.
        If oGrid.Row < oGrid.Rows.Fixed OrElse oGrid.Rows(oGrid.Row).UserData Is Nothing Then Exit Sub
        Dim lIndex As Integer = CInt(oGrid.Rows(oGrid.Row).UserData)
        ' Index 0 and indices above UBound(sParams) are rejected, so only 1 to UBound(sParams) can
        ' toggle.
        If lIndex <= 0 OrElse lIndex > UBound(sParams) Then Exit Sub
        ' Flips mask membership; SetParamInList redraws the row, and SetMenuOnOffline updates the
        ' menu state for the new mask contents.
        sParams(lIndex).bParamInMask = Not sParams(lIndex).bParamInMask
        Params.SetParamInList(lIndex, False)
        gfrmMain.SetMenuOnOffline()
    End Sub

End Class
