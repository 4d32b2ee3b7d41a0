' Keeps the customer parameter tree (treeParametrizing(1)) in step with folders and files under
' sCustomerParamPath, and drives the parameter list grid _sevList_0 that shows the clicked node's
' contents. File system events reach CustomerTreeRefresh, which prunes nodes whose file or folder
' is gone (NodeCheck), re-syncs the list with the selection, reloads through
' Params.GetCustomerTree and sorts when new or renamed entries appeared. AddLink flattens the
' whole tree into the shared NodesCollection array so it can spot an existing link before adding a
' curve, map or sensor node. nNodeClicked is the shared record of the last clicked node, and
' delete and rename act on it rather than on whatever is merely selected.
Option Strict Off
Option Explicit On

Imports System.Data.SQLite
Imports System.IO
Imports System.Resources
Imports HwParameters.Parameters
Imports Microsoft.VisualBasic.ApplicationServices

Partial Friend Class frmParametrizing
    Inherits System.Windows.Forms.Form
    Implements HwParameters.Parameters.IFlexGridWithFilter

    'Rekursiver Aufruf aller Unterknoten
    Private Function NodesCollectionAdd(ByVal nodX As TreeNode) As TreeNode
        ' Appends every descendant of nodX to NodesCollection depth first, with the recursion
        ' running before the append, so children land before their parent: for A > B > C, calling
        ' on A appends C, then B. NodesCollection must already be an array. Returns the last
        ' direct child, or Nothing when nodX has no children.
        Dim n As TreeNode = Nothing
        Dim nUnterNode As TreeNode
        Dim wI As Integer
        For wI = 0 To nodX.Nodes.Count - 1
            nUnterNode = nodX.Nodes(wI)
            If nUnterNode.Nodes.Count > 0 Then Call NodesCollectionAdd(nUnterNode)
            n = nUnterNode
            If Not n Is Nothing Then
                ' Setting the upper bound to the old Length grows the array by exactly one slot,
                ' and that new last slot is then filled.
                ReDim Preserve NodesCollection(NodesCollection.Length)
                NodesCollection(NodesCollection.Length - 1) = n
            End If
        Next
        Return n
    End Function
    Private Sub AddLink(ByRef sLink As LinkType)
        Dim n As TreeNode = Nothing
        Dim sPath As String = ""
        Dim sIndex As String = ""
        Dim wI As Short

        ' A node must be selected here. The candidate path is its Name plus the link name, which
        ' matches the relative names used for nodes.
        sPath = treeParametrizing(1).SelectedNode.Name & "\" & sLink.sName
        sIndex = sLink.sIndex
        ' The value returned by Params.GetNextString from the link's index picks the node kind
        ' below. Any value other than "curve", "map" or "sensor" adds nothing.
        sIndex = Params.GetNextString(sIndex)

        ' The one-slot array gets its first top-level node in slot 0 without growing, because of
        ' the wI > 0 check. Each further top-level node adds one slot before its subtree is
        ' appended.
        ReDim NodesCollection(0)

        For wI = 0 To treeParametrizing(1).Nodes.Count - 1
            If wI > 0 Then ReDim Preserve NodesCollection(NodesCollection.Length)
            NodesCollection(NodesCollection.Length - 1) = treeParametrizing(1).Nodes(wI)
            NodesCollectionAdd(treeParametrizing(1).Nodes(wI))
        Next

        ' Looks for a non-root node already at sPath. If its Tag leads to the same index, the link
        ' exists and nothing is added. Otherwise "_" plus the index is appended, and later entries
        ' are compared against that extended path.
        For wI = 0 To NodesCollection.Length - 1
            If Not NodesCollection(wI).Parent Is Nothing Then
                If NodesCollection(wI).FullPath() = sPath Or NodesCollection(wI).Name = sPath Then
                    Dim sIndexTemp As String
                    sIndexTemp = NodesCollection(wI).Tag
                    If Params.GetNextString(sIndexTemp) = sLink.sIndex Then
                        Exit Sub
                    Else
                        sPath = sPath & "_" & sLink.sIndex
                    End If
                End If
            End If
        Next

        ' The three cases differ only in the two numeric arguments passed to AddNodeAutoKey.
        Select Case sIndex
            Case "curve"
                n = AddNodeAutoKey(treeParametrizing(1), sPath, 11S, Nothing, Nothing, Nothing, 3, 11, True, "", Nothing)
            Case "map"
                n = AddNodeAutoKey(treeParametrizing(1), sPath, 11S, Nothing, Nothing, Nothing, 4, 12, True, "", Nothing)
            Case "sensor"
                n = AddNodeAutoKey(treeParametrizing(1), sPath, 11S, Nothing, Nothing, Nothing, 17, 18, True, "", Nothing)
        End Select

        ' n stays Nothing when no case matched. Otherwise the raw link index goes into Tag, which
        ' is what the duplicate check above reads back. The tree is then saved, and the new node
        ' is selected and clicked so the list shows it.
        If Not n Is Nothing Then
            n.Tag = sLink.sIndex
            SaveFile(False)
            treeParametrizing(1).SelectedNode() = n
            nNodeClicked = n
            NodeClick(wParamTree, nNodeClicked)
        End If
    End Sub
    Public Sub ClearList()
        Dim i As Integer

        ' Returns early when lAktMaxNumber is zero. Otherwise it clears every bParamInList flag so
        ' no parameter counts as listed.
        If lAktMaxNumber = 0 Then Exit Sub

        For i = sParams.GetLowerBound(0) To sParams.GetUpperBound(0)
            sParams(i).bParamInList = False
        Next i

        ' Cutting the row count to the fixed count drops all data rows and keeps the header and
        ' filter rows created in InitSevList.
        _sevList_0.Rows.Count = _sevList_0.Rows.Fixed

        Params.RowsCountChange(_sevList_0, False, False, True)
    End Sub

    Public Sub ClearFieldIndexesInList() Implements HwParameters.Parameters.IFlexGridWithFilter.ClearFieldIndexesInList
        ' Reuses the dictionary when it exists, so after this call it is always present and empty.
        If OCollFieldParametersInfoForView IsNot Nothing Then
            OCollFieldParametersInfoForView.Clear()
        Else
            OCollFieldParametersInfoForView = New Dictionary(Of Integer, HwParameters.Parameters.VisibleState)
        End If
    End Sub

    Private Sub CustomerPathListRefresh()
        Dim wIndex As Short
        Try
            ' Runs backwards so RemoveAt does not shift entries still to be visited. Each entry
            ' whose directory check through CheckTask returns False is dropped.
            For wIndex = cmbParamList.Items.Count - 1 To 0 Step -1
                If wIndex >= cmbParamList.Items.Count Then Exit For

                If CheckTask(Function() Directory.Exists(cmbParamList.Items(wIndex))) = False Then
                    cmbParamList.Items.RemoveAt(wIndex)
                End If
            Next wIndex
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub CustomerPathRemove()
        ' Selects the first entry. When its text is empty there is no customer path, so the tree,
        ' list, path, drop permission and mask are all reset.
        cmbParamList.Value = cmbParamList.Items(0)
        If CStr(cmbParamList.Value) = "" Then
            CustomerTreeClear()
            ClearList()
            sCustomerParamPath = ""
            treeParametrizing(1).AllowDrop = False
            If bMaskOn Then Params.ToggleMask(False)
        End If
    End Sub

    Private Sub CustomerTreeRefresh(ByVal e As FileSystemEventArgs)
        Dim wI As Short
        Dim bCustomerTreeSort As Boolean = False
        Try
            ' Created sets the sort flag when no node exists for the path yet. If the path is the
            ' one the form itself just created (sNewNodePath), the marker is cleared and the
            ' refresh skipped. Changed only prunes; Renamed always sorts.
            Select Case e.ChangeType
                Case WatcherChangeTypes.Created
                    Dim sPath As String = New IO.FileInfo(e.FullPath).Directory.Name & "\" & Path.GetFileNameWithoutExtension(e.FullPath)
                    If Not NodeExist(gfrmParametrizing.treeParametrizing(1), e.FullPath) Then bCustomerTreeSort = True
                    If e.FullPath = sNewNodePath Then
                        sNewNodePath = ""
                        Exit Sub
                    End If
                Case WatcherChangeTypes.Changed
                Case WatcherChangeTypes.Renamed
                    bCustomerTreeSort = True
            End Select

            ' Walks backwards because NodeCheck can remove top-level nodes from this collection.
            For wI = treeParametrizing(1).Nodes.Count - 1 To 0 Step -1
                NodeCheck(treeParametrizing(1).Nodes(wI))
            Next wI

            ' If a different node is now selected than the one last clicked, the list is rebuilt
            ' for the selection. If the selection vanished, the mask, the clicked node and the
            ' list are dropped.
            If Not treeParametrizing(1).SelectedNode Is Nothing Then
                If Not nNodeClicked Is treeParametrizing(1).SelectedNode And Not nNodeClicked Is Nothing Then
                    ClearList()
                    NodeClick(1, treeParametrizing(1).SelectedNode)
                End If
            Else
                If Not nNodeClicked Is treeParametrizing(1).SelectedNode Then
                    If bMaskOn Then Params.ToggleMask(False)
                    nNodeClicked = Nothing
                    ClearList()
                End If
            End If

            Params.GetCustomerTree(False)

            If bCustomerTreeSort Then SortTreeviewOfParametrizing()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub NodeCheck(ByVal nNode As TreeNode)
        Dim nUnterNode As TreeNode
        Dim wIndex As Integer

        ' Children are checked in reverse, each after its own subtree, so removals never skip a
        ' sibling. Node names are paths relative to sCustomerParamPath.
        For wIndex = nNode.Nodes.Count - 1 To 0 Step -1
            nUnterNode = nNode.Nodes(wIndex)

            If nUnterNode.Nodes.Count > 0 Then Call NodeCheck(nUnterNode)

            If nUnterNode.Parent Is Nothing Then
                If Not Directory.Exists(sCustomerParamPath & "\" & nUnterNode.Name) Then
                    treeParametrizing(1).Nodes.Remove(nUnterNode)
                End If
            Else
                If Not nUnterNode.Tag Is Nothing Then
                    ' Only nodes tagged cfg, norrolix, crv or crvT stand for files. Each is
                    ' removed when sCustomerParamPath\Name no longer exists as a file.
                    If EquallyOfAny(nUnterNode.Tag.ToString, {"cfg", "norrolix", "crv", "crvT"}) Then
                        If Not File.Exists(sCustomerParamPath & "\" & nUnterNode.Name) Then
                            nUnterNode.Remove()
                        End If
                    End If
                End If
            End If
        Next wIndex

        ' nNode itself is tested last. A name ending in ".cfg", such as "A\x.cfg", is checked with
        ' File.Exists; any other name is checked as a directory.
        If Path.GetExtension(nNode.Name) = ".cfg" Then
            If Not File.Exists(sCustomerParamPath & "\" & nNode.Name) Then
                treeParametrizing(1).Nodes.Remove(nNode)
            End If
        Else
            If Not Directory.Exists(sCustomerParamPath & "\" & nNode.Name) Then
                treeParametrizing(1).Nodes.Remove(nNode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Index is only passed on to NodeClick. The lookup searches every level of the currently
    ''' selected tab's tree by Name and selects the first match, if any.
    ''' </summary>
    Public Sub NodeSelectExtern(ByVal Index As Short, ByVal Node As Windows.Forms.TreeNode, Optional ByVal bNodeClick As Boolean = False)
        If bNodeClick Then Call NodeClick(Index, Node)
        Dim treeNodes As TreeNode()
        treeNodes = treeParametrizing(wSelectedTab).Nodes.Find(Node.Name, True)
        If treeNodes.Count > 0 Then treeParametrizing(wSelectedTab).SelectedNode = treeNodes(0)
    End Sub

    Public Sub CustomerTreeClear()
        treeParametrizing(1).Nodes.Clear()
        nNodeClicked = Nothing
        ' TryCast yields Nothing when the tree's Tag holds no NodesInfo, and the ?. then skips the
        ' Clear.
        Dim aNodesInfo As modParametrizing.NodesInfo = TryCast(treeParametrizing(1).Tag, modParametrizing.NodesInfo)
        aNodesInfo?.Clear()
    End Sub

    Private Sub InitSevList(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim sevList As C1.Win.C1FlexGrid.C1FlexGrid
        Dim mCol As C1.Win.C1FlexGrid.Column

        Try
            sevList = sObj

            ' BeginUpdate and EndUpdate bracket all changes so the grid repaints once. Columns 1
            ' to 4 must already exist.
            With sevList
                .BeginUpdate()
                .AllowEditing = True
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
                .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
                .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
                .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
                .AllowFiltering = True
                .ExtendLastCol = True
                .Styles("Normal").Border.Style = bBorderStyle
                .Styles("Normal").Border.Color = SystemColors.ControlDark
                .Styles.Add("ZebraStyle")
                .Styles("ZebraStyle").BackColor = Color.Gray
                .Styles.Add("SelectRowGridFocusOff")
                .Styles("SelectRowGridFocusOff").BackColor = Color.LightGray
                If bBorderStyle <> C1.Win.C1FlexGrid.BorderStyleEnum.None Then .Styles("Normal").Border.Direction = wGridLines
                ' Both rows become fixed: row 0 is the header and FilterRowIndex is the filter
                ' row. ClearList truncates the grid back to these two.
                .Rows.Count = 2
                .Rows.Fixed = 2
                .Rows(0).Visible = bListColumnHeaders
                .Rows(FilterRowIndex).Visible = bListFilterRow
                .AllowFiltering = True
                .Rows(FilterRowIndex).StyleNew.BackColor = SystemColors.Info
                .Rows(FilterRowIndex).StyleNew.ForeColor = SystemColors.InfoText
                .Rows(FilterRowIndex).StyleNew.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
                ' With headers hidden, GlyphRow -1 keeps sort glyphs out of the invisible row.
                .Rows.GlyphRow = IIf(bListColumnHeaders, 0, -1)
                ' Without zebra, the alternate style takes the normal back color, so rows do not
                ' alternate.
                If bBackColorZebra Then
                    ZebraColor = ColorFromOle(lBackColorZebra)
                Else
                    .Styles.Alternate.BackColor = .BackColor
                End If
                .Styles.EmptyArea.BackColor = .BackColor
                .ScrollBars = ScrollBars.Both
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
                .AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.None
                .AutoSearchDelay = 1
                .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
                .DragMode = C1.Win.C1FlexGrid.DragModeEnum.Manual
                .DropMode = C1.Win.C1FlexGrid.DropModeEnum.Manual
                .Styles.Fixed.Trimming = Drawing.StringTrimming.EllipsisCharacter
                .Styles.Highlight.Trimming = Drawing.StringTrimming.EllipsisCharacter
                .Cols(1).Style.Trimming = Drawing.StringTrimming.EllipsisCharacter
                .Cols(2).Style.Trimming = Drawing.StringTrimming.EllipsisCharacter
                .Cols(3).Style.Trimming = Drawing.StringTrimming.EllipsisCharacter
                .Cols(4).Style.Trimming = Drawing.StringTrimming.EllipsisCharacter

                For Each mCol In .Cols
                    mCol.AllowFiltering = C1.Win.C1FlexGrid.AllowFiltering.Custom
                Next
                .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.AscendingOrder
                ' Starts with an ascending sort on column 0, matching the sort position shown.
                .Sort(C1.Win.C1FlexGrid.SortFlags.Ascending, 0)

                .ContextMenuStrip = cmGrid

                .EndUpdate()
                .Refresh()
            End With
            sevList = Nothing
        Catch ex As Exception
            GlobalErrorHandler()
        End Try
    End Sub

    Public Sub SetFormCaption()
        Dim strText As String = sLanguage(62)

        ' The filter pattern is appended only when all three flags are set, e.g. pattern "N*"
        ' gives the caption text followed by " - [N*]".
        If bParamFilterOn And bMaskParamFilterOn And bParamList Then
            strText = strText & " - [" & sParamFilterPattern & "]"
        End If

        Me.Text = strText
    End Sub

    Public Sub FilterListRebuild()
        Dim strText As String = ""

        ' Same caption rule as SetFormCaption, but the caption is left unchanged when bParamList
        ' is off.
        If bParamList Then
            strText = sLanguage(62)

            If bParamFilterOn And bMaskParamFilterOn And bParamList Then
                strText = strText & " - [" & sParamFilterPattern & "]"
            End If

            Me.Text = strText
        End If
    End Sub

    Private Sub MenuItemNewFolder_Click(sender As Object, e As EventArgs) Handles MenuItemNewFolder.Click
        Try
            ' Each menu handler shows any exception text in a message box instead of letting it
            ' propagate.
            AddMainFolder()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub MenuItemNewSubfolder_Click(sender As Object, e As EventArgs) Handles MenuItemNewSubfolder.Click
        Try
            AddSubFolder()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub MenuItemSaveFolder_Click(sender As Object, e As EventArgs) Handles MenuItemSaveFolder.Click
        Try
            SaveFile(True)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub MenuItemDeleteFolder_Click(sender As Object, e As EventArgs) Handles MenuItemDeleteFolder.Click
        Dim sMessage As String = ""
        Dim nNodeDeleted As Windows.Forms.TreeNode

        Try
            nNodeDeleted = treeParametrizing(wParamTree).SelectedNode
            ' Gray marks the node as pending deletion while the question is shown.
            nNodeDeleted.BackColor = Color.Gray

            ' The question is chosen from the node kind: top-level folder, file tag (norrolix,
            ' crv, crvT), or link tag prefix (map, curve, sensor), with anything else as the
            ' fallback. A non-root node with no Tag leaves the message empty.
            If nNodeDeleted.Parent Is Nothing Then
                sMessage = sLanguage(867)
            Else
                If Not nNodeDeleted.Tag Is Nothing Then
                    If EquallyOfAny(nNodeDeleted.Tag.ToString, {"norrolix", "crv", "crvT"}) Then
                        sMessage = sLanguage(1795)
                    ElseIf StartsWithOfAny(nNodeDeleted.Tag.ToString, {"map", "curve", "sensor"}) Then
                        sMessage = sLanguage(868)
                    Else
                        sMessage = sLanguage(872)
                    End If
                End If
            End If

            If MessageBox.Show(sMessage, "FenneVik", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                ' Both answers act only when the selected node is the clicked one: No restores
                ' White, Yes deletes through RemoveFolder.
                If Not nNodeDeleted Is nNodeClicked Then Exit Sub
                nNodeDeleted.BackColor = Color.White
                Exit Sub
            Else
                If Not nNodeDeleted Is nNodeClicked Then Exit Sub
                RemoveFolder(nNodeDeleted)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub MenuItemRenameFolder_Click(sender As Object, e As EventArgs) Handles MenuItemRenameFolder.Click
        Try

            ' Rename always targets nNodeClicked. If it is Nothing, BeginEdit raises and the Catch
            ' shows the error.
            treeParametrizing(1).SelectedNode = nNodeClicked
            treeParametrizing(1).LabelEdit = True
            treeParametrizing(1).SelectedNode.BeginEdit()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub treeParametrizing_MouseDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim Index As Short = treeParametrizing.GetIndex(CType(eventSender, System.Windows.Forms.TreeView))

        Try
            ' Tab 0's tree has no context menu. On tab 1, a right click works only once
            ' bVersionInit is set, and the node under the pointer becomes the selection.
            If Index = 0 Then Exit Sub
            Dim MouseClickNode As Windows.Forms.TreeNode = Nothing

            If (e.Button = System.Windows.Forms.MouseButtons.Right) And bVersionInit Then
                If treeParametrizing(1).Nodes.Count > 0 Then
                    MouseClickNode = treeParametrizing(1).GetNodeAt(e.X, e.Y)
                    If Not MouseClickNode Is Nothing Then treeParametrizing(1).SelectedNode = MouseClickNode
                End If
                ' The menu is built even when no node was hit, with Nothing passed in, and it
                ' opens at the click point.
                MakeContextMenuTree(MouseClickNode)
                cmTree1.Show(treeParametrizing(1), New Drawing.Point(e.X, e.Y))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub sevList_ComboDropDown(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles _sevList_0.ComboDropDown
        Dim vgList As C1.Win.C1FlexGrid.C1FlexGrid

        vgList = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        ' Changing the shared "csCombo" style and the Highlight style affects every cell using
        ' them, not just this one. Here the Highlight trimming set to ellipsis in InitSevList is
        ' turned off.
        If CType(vgList.GetCellStyle(e.Row, e.Col), C1.Win.C1FlexGrid.CellStyle).Name = "csCombo" Then
            CType(vgList.GetCellStyle(e.Row, e.Col), C1.Win.C1FlexGrid.CellStyle).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            vgList.Styles.Highlight.Trimming = Drawing.StringTrimming.None
        End If
    End Sub
End Class
