' Shows stored versions as a tree and loads the one the user picks. ShowParamVersions may first
' rebuild the version dictionary. It then picks a sort index from the option controls and the user
' flags, has BuildVersionLists fill sVersionPathList, and has ShowTreeVersions turn each
' backslash-separated path into nested nodes through AddTreeViewNode, the last folder node
' carrying the file name in its Tag. Double click, Enter, OK or an OK drop-down item all end in
' NewVersion, which works out main and user version from node and parent tags, calls SetNewVersion
' and closes on success. bInit and bFormIsLoaded keep handlers quiet while loading, and
' bRebuildDictionary asks the next ShowParamVersions to reload. RecentVersionsToButton reads
' sVersionPathList and lSortIndex, so it always runs after ShowParamVersions.
Imports VB = Microsoft.VisualBasic
Imports C1.Win.TreeView
Imports C1.Win.TreeView.TreeSelectMode

Friend Class frmVersions
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' True for the whole of Load, so SetLanguageText and the option handlers do not reload the
	''' tree while controls are being set up.
	''' </summary>
	Private bInit As Boolean
    ''' <summary>
    ''' Set only at the end of Load; the check box handler ignores state changes made before that,
    ''' such as the one restored from the registry.
    ''' </summary>
    Private bFormIsLoaded As Boolean = False
    ''' <summary>
    ''' Starts False, so the first ShowParamVersions skips GetDataBaseVersions; a failed load, a
    ''' delete or a later language change set it so the next call reloads.
    ''' </summary>
    Private bRebuildDictionary As Boolean = False
	''' <summary>
	''' Node to select after the tree is built: the one whose Tag equals sLastVersionPath, else the
	''' first search hit.
	''' </summary>
	Private nLastNode As C1TreeNode = Nothing
	''' <summary>
	''' Last mouse position inside the tree, used by the tooltip handler.
	''' </summary>
	Private pMousePos As POINTAPI
    ''' <summary>
    ''' Filled through BuildVersionLists and then read by ShowTreeVersions, the search box and
    ''' RecentVersionsToButton; each entry is a backslash path ending in a file name.
    ''' </summary>
    Private sVersionPathList As List(Of String) = Nothing
    ''' <summary>
    ''' Last search text applied; pressing Enter again with the same text loads the selected version
    ''' instead of filtering.
    ''' </summary>
    Private sOldSearchText As String = Nothing
    Private lSortIndex As Integer
	
	
    ''' <summary>
    ''' Optionally reloads the dictionary, then rebuilds the list and the tree in the current sort
    ''' order.
    ''' </summary>
    Private Sub ShowParamVersions()


        Cursor.Current = Cursors.WaitCursor

        ' OK stays disabled until ShowLastNode or a selection finds a node with a file name.
        cmdOk.Enabled = False

        ' Dictionary mit Pfaden neu aufbauen, da sich nur langsam ändern darf
        If bRebuildDictionary = True Then
            bRebuildDictionary = False
            ' A zero count means there is no version info at all, so the form closes and nothing
            ' is built.
            If GetDataBaseVersions() = 0 Then

                Cursor.Current = Cursors.Default

                ' Keine Versions Infos in der Datenbank
                MsgBox(sLanguage(24), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, sLanguage(479))
                Me.Close()
                Return
            End If
        End If

        ' Sort index is 0 or 1 from the radio buttons only for users with one of the four flags
        ' who ticked the option; everyone else gets 2.
        If (bNORROLIXDevelopment = True Or bNORROLIXProduction = True Or bNORROLIXEmployee = True Or bNORROLIXRepresentative = True) And chkOption.CheckState = CheckState.Checked Then
            If optSort(0).Checked Then
                lSortIndex = 0
            Else
                lSortIndex = 1
            End If
        Else
            lSortIndex = 2
        End If

        BuildVersionLists(lSortIndex, sVersionPathList)
        ShowTreeVersions(sVersionPathList)

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds one path to the tree recursively and returns the node that got the file name. For
    ''' "A\B\f.x" it finds or adds "A", recurses with "B\f.x" into A's children, finds or adds "B",
    ''' sets its Tag to "f.x" and returns B. A path with no backslash only adds a top node and
    ''' returns Nothing.
    ''' </summary>
    Private Function AddTreeViewNode(nParentNodes As C1TreeNodeCollection, sNodeString As String) As C1TreeNode
        Dim nNextNode As C1TreeNode = Nothing
        Dim nStartNode As C1TreeNode = Nothing
        Dim sNodeStringSplit() As String

        sNodeStringSplit = Split(sNodeString, "\", 2)

        If nParentNodes.Count > 0 Then
            ' Existing nodes are matched by value, so paths sharing leading folders merge into one
            ' branch.
            nStartNode = nParentNodes.FirstOrDefault(Function(n) n.GetValue = sNodeStringSplit(0))
        End If

        If nStartNode Is Nothing Then
            nStartNode = nParentNodes.Add(sNodeStringSplit(0))
            ' New folder nodes start with image 2; the node that receives a file name is switched
            ' to image 1 below.
            nStartNode.Images.Add(2)
        End If

        If sNodeStringSplit.Count > 1 Then
            If InStr(sNodeStringSplit(1), "\") > 0 Then
                nNextNode = AddTreeViewNode(nStartNode.Nodes, sNodeStringSplit(1))
            Else
                nStartNode.Tag = sNodeStringSplit(1)
                nStartNode.Images.Clear()
                nStartNode.Images.Add(1)
                nNextNode = nStartNode
                ' Höchsten Ordner mit H8.02 makieren
                If InStr(sNodeStringSplit(1), "._u2") > 0 Then
                    nStartNode.ParentCollection.Parent.Images.Clear()
                    nStartNode.ParentCollection.Parent.Images.Add(2)
                    If nStartNode.ParentCollection.Parent.Tag = "" Then

                        ' Tag is the first four characters of the file name, then the parent's
                        ' name without dots read as a number in hex, padded to four digits, then
                        ' "._pp". For parent "1.20" and file "V123x._u2": "120" gives hex "78",
                        ' padded "0078", so the tag is "V1230078._pp".
                        nStartNode.ParentCollection.Parent.Tag = sNodeStringSplit(1).Substring(0, 4) & RightString("0000" & Hex(Replace(nStartNode.ParentCollection.Parent.GetValue, ".", "")), 4) & "._pp"
                    End If
                End If
            End If
        End If

        Return nNextNode

    End Function

    ''' <summary>
    ''' Clears and refills the tree from the path list, keeping only paths whose folder part matches
    ''' the search, and picks nLastNode.
    ''' </summary>
    Public Sub ShowTreeVersions(ByRef sVersionPathList As List(Of String), Optional sSearch As String = Nothing)
        Dim nNewNode As C1TreeNode
        Dim sVersionPath As String
        Dim sSearchPath As String

        Cursor.Current = Cursors.WaitCursor

        With treeVersion

            ' BeginUpdate and EndUpdate keep the control from redrawing once for each added node.
            .BeginUpdate()
            .Nodes.Clear()

            nLastNode = Nothing

            ' Search is a case-insensitive substring test via Like, so characters such as ?, # or
            ' [ in the text act as Like patterns. With no search the pattern is never used because
            ' of OrElse.
            sSearchPath = "*" & LCase(sSearch) & "*"

            For Each sVersionPath In sVersionPathList

                ' Only the part up to and including the last backslash is tested, so file names
                ' never match; "X\abc1\f.y" matches "abc" through "x\abc1\".
                If sSearch Is Nothing OrElse LCase(sVersionPath.Substring(0, InStrRev(sVersionPath, "\"))) Like sSearchPath Then

                    nNewNode = AddTreeViewNode(.Nodes, sVersionPath)
                    If nNewNode IsNot Nothing Then
                        ' An exact match with the last loaded version wins even over an earlier
                        ' search hit.
                        If nNewNode.Tag = sLastVersionPath Then
                            nLastNode = nNewNode
                        Else
                            If sSearch IsNot Nothing Then
                                Dim sPartPath() As String
                                sPartPath = Split(sVersionPath, "\")
                                If nLastNode Is Nothing Then
                                    ' The second-to-last part is the folder that holds the file,
                                    ' so the first node whose own folder matches becomes the
                                    ' selection.
                                    If LCase(sPartPath(sPartPath.Count - 2)) Like sSearchPath Then
                                        nLastNode = nNewNode
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If

            Next

            .EndUpdate()

            ShowLastNode()

        End With

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' The radio buttons are only usable while the option is ticked; after Load each change
    ''' rebuilds the tree and the recent list.
    ''' </summary>
    Private Sub chkOption_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles chkOption.CheckStateChanged
        If bFormIsLoaded = True Then
            optSort(0).Enabled = IIf(chkOption.CheckState = CheckState.Checked, True, False)
            optSort(1).Enabled = IIf(chkOption.CheckState = CheckState.Checked, True, False)
            If bInit = False Then
                ShowParamVersions()
                RecentVersionsToButton()
                treeVersion.Focus()
            End If
        End If
    End Sub

    Private Sub cmdCancel_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdOk.Click
        ' OK is enabled only with a node that has a file name selected, so the first selected node
        ' is the one to load.
        NewVersion(treeVersion.SelectedNodes(0))
    End Sub

    Private Sub cmdOk_DropDownItemClicked(sender As Object, e As C1.Win.C1Input.DropDownItemClickedEventArgs) Handles cmdOk.DropDownItemClicked
        Dim sVersion() As String
        cmdOk.DroppedDown = False

        sVersion = Split(e.ClickedItem.Tag, "\")
        If sVersion.Count > 1 Then
            NewVersion(Nothing, sVersion(0), sVersion(1))
        Else
            NewVersion(Nothing, sVersion(0), "")
        End If

    End Sub

    Private Sub frmVersions_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        Try

            bInit = True

            Dim n As Short
            Dim radio As RadioButton = Nothing

            ' Binds radio buttons named _optSort_0, _optSort_1 and so on into the optSort array
            ' until a name is not found.
            n = 0
            Do
                radio = CType(GetControlByName("_optSort_" & CInt(n), Me), RadioButton)
                If Not IsNothing(radio) Then
                    optSort.SetIndex(radio, n)
                    AddHandler radio.CheckedChanged, AddressOf optSort_CheckedChanged
                    n = n + 1
                Else
                    Exit Do
                End If
            Loop

            ' The search box is shown for development, employee or production users; the options
            ' frame also for representatives.
            If bNORROLIXDevelopment = True Or bNORROLIXEmployee = True Or bNORROLIXProduction = True Then
                txtSearchVersion.Visible = True
            Else
                txtSearchVersion.Visible = False
            End If

            If bNORROLIXDevelopment = True Or bNORROLIXEmployee = True Or bNORROLIXProduction = True Or bNORROLIXRepresentative = True Then
                fraOption.Visible = True
            Else
                fraOption.Visible = False
            End If

            SetLanguageText()


            If txtSearchVersion.Visible = True Then
                ' Minimum width leaves room for both buttons plus the search box when shown, with
                ' a fixed margin.
                Me.MinimumSize = New System.Drawing.Size(cmdOk.Width + cmdCancel.Width + txtSearchVersion.Width + 50, 300)
            Else
                Me.MinimumSize = New System.Drawing.Size(cmdOk.Width + cmdCancel.Width + 40, 300)
            End If


            ' Without a saved position the form takes its minimum size, centred horizontally and a
            ' third of the way down relative to the main form.
            If Not IniLoadPos(Me, "Versions") Then
                Me.Width = Me.MinimumSize.Width
                Me.Height = Me.MinimumSize.Height
                Me.Left = (gfrmMain.Width - Me.Width) / 2
                Me.Top = (gfrmMain.Height - Me.Height) / 3
            End If

            If Hardlock.GetMaxLevel(wDongleAccessMode) <> 7 Then
                lblFileName.Visible = False
            Else
                lblFileName.Visible = True
            End If

            ' Stored value 0 means unticked; 1 or 2 tick the option and select optSort(0) or
            ' optSort(1), matching what FormClosing writes.
            n = CShort(GetRegistry("Options", "VersionsPlacement", 0))
            chkOption.CheckState = IIf(n > 0, CheckState.Checked, CheckState.Unchecked)
            If n > 0 Then
                optSort(n - 1).Checked = True
            End If

            ' Called directly so the layout is right before the first tree is built.
            frmVersions_Resize(Nothing, Nothing)

            ShowParamVersions()

            RecentVersionsToButton()

            treeVersion.AllowDrop = True
            treeVersion.ShowToolTips = True
            AddHandler treeVersion.ApplyNodeCellToolTipText, AddressOf treeVersion_ApplyNodeCellToolTipText

            ' Cleared only after all setup, so the option handlers fired above did not reload the
            ' tree.
            bInit = False

            bFormIsLoaded = True

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try

    End Sub

    Public Sub ConnectionStatusChange(eStatus As eCommStatus, Optional lParamChangeNumber As Integer = 0, Optional bParamChangeApply As Boolean = False)

    End Sub

    ''' <summary>
    ''' Applies texts and fonts; when called after Load it also forces a dictionary reload and
    ''' rebuild.
    ''' </summary>
    Public Sub SetLanguageText()

        SetFormFont(Me, "")
        Me.Text = sLanguage(184)

        cmdCancel.Text = sLanguage(53)
        cmdOk.Text = sLanguage(51)
        chkOption.Text = sLanguage(1085)
        optSort(0).Text = sLanguage(1187)
        optSort(1).Text = sLanguage(1186)
        MenuItemCopy.Text = sLanguage(860)
        MenuItemDelete.Text = sLanguage(847)
        lblFileName.Text = sLanguage(28)

        If bInit = False Then
            bRebuildDictionary = True
            ShowParamVersions()
        End If

    End Sub

    ''' <summary>
    ''' Tree fills the space above the options frame, or above the buttons when the frame is hidden,
    ''' leaving the file name label one top margin below it.
    ''' </summary>
    Private Sub frmVersions_Resize(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Resize
        If fraOption.Visible = True Then
            treeVersion.Height = fraOption.Top - lblFileName.Height - treeVersion.Top - treeVersion.Top
        Else
            treeVersion.Height = fraButtons.Top - lblFileName.Height - treeVersion.Top - treeVersion.Top
        End If
        lblFileName.Top = treeVersion.Top * 2 + treeVersion.Height
        fraButtons.Left = (Me.Width - fraButtons.Width) / 2
        treeVersion.Width = Me.ClientSize.Width - 2 * treeVersion.Left
    End Sub

    ''' <summary>
    ''' Loads a version either from a tree node or from explicit main and user parts coming from the
    ''' drop-down.
    ''' </summary>
    Private Sub NewVersion(nNode As C1TreeNode, Optional sMainVersion As String = "", Optional sUserVersion As String = "")

        ' While online, recording and communication must both stop first; if either refuses,
        ' nothing is loaded.
        If bOnline Then
            If RecordsStopAllow() = False Then
                Return
            End If
            If StopCommunication(False, False) = False Then
                Return
            End If
        End If

        ' Form is made invisible during the load and restored only if it fails.
        Me.Opacity = 0
        Cursor.Current = Cursors.WaitCursor

        If nNode IsNot Nothing Then
            ' A node whose parent has no tag is a main version by itself; otherwise the parent tag
            ' (see AddTreeViewNode) is the main version and the node tag the user version.
            If nNode.ParentCollection.Parent Is Nothing OrElse nNode.ParentCollection.Parent.Tag = "" Then
                sMainVersion = nNode.Tag
                sUserVersion = ""
            Else
                sMainVersion = nNode.ParentCollection.Parent.Tag
                sUserVersion = nNode.Tag
            End If
        Else
            ' Set Version aus dem Drop Down Menü
        End If

        If SetNewVersion(sMainVersion, sUserVersion, True, True) Then
            Dim sFolderName As String
            If sUserVersion = "" Then
                sLastVersionPath = sMainVersion
                sFolderName = sMainVersion
            Else
                sLastVersionPath = sUserVersion
                sFolderName = sMainVersion & "\" & sUserVersion
            End If
            SetRegistry("Options", "LastVersion", sLastVersionPath)
            AddRecentVersion(sFolderName)
            Me.Close()
        Else
            Me.Opacity = 100
            ' After a failed load the dictionary is reloaded and the tree and recent list rebuilt.
            bRebuildDictionary = True
            ShowParamVersions()
            RecentVersionsToButton()
        End If

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub optSort_CheckedChanged(eventSender As Object, eventArgs As EventArgs)
        If bFormIsLoaded = True And bInit = False Then
            ' Switching radios raises CheckedChanged on both buttons; only the newly checked one
            ' triggers the reload.
            If eventSender.Checked Then ShowParamVersions() : RecentVersionsToButton() : treeVersion.Focus()
        End If
    End Sub

    Private Sub frmVersions_KeyDown(eventSender As Object, eventArgs As KeyEventArgs) Handles MyBase.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then Me.Close() Else GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' Puts the full file path under sApplicationDataPath on the clipboard as a file drop.
    ''' </summary>
    Private Sub MenuItemCopy_Click(sender As Object, e As EventArgs) Handles MenuItemCopy.Click
        If treeVersion.SelectedNodes.Count = 1 Then
            If treeVersion.SelectedNodes(0).Tag <> "" Then
                Dim sFileList(0) As String
                Dim CopyData As DataObject = New DataObject()
                sFileList(0) = sApplicationDataPath & "\" & treeVersion.SelectedNodes(0).Tag
                CopyData.SetData(DataFormats.FileDrop, True, sFileList)
                Clipboard.SetDataObject(CopyData)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected version file and then removes its node from the tree.
    ''' </summary>
    Private Sub MenuItemDelete_Click(sender As Object, e As EventArgs) Handles MenuItemDelete.Click
        If treeVersion.SelectedNodes.Count = 1 Then
            If treeVersion.SelectedNodes(0).Tag <> "" Then
                Dim n As C1TreeNode
                Dim nNode As C1TreeNode = treeVersion.SelectedNodes(0)
                Try
                    ' If the file cannot be deleted, the error is shown and the node is kept.
                    My.Computer.FileSystem.DeleteFile(sApplicationDataPath & "\" & nNode.Tag)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                    Return
                End Try

                ' Removes the node, then each ancestor left with no children; for "A\B" with B the
                ' only child of A, both go.
                Do While Not nNode Is Nothing
                    If nNode.Nodes.Count = 0 Then
                        n = nNode
                        nNode = n.ParentCollection.Parent
                        n.ParentCollection.Remove(n)
                    Else
                        Exit Do
                    End If
                Loop

                If treeVersion.Nodes.Count = 0 Then
                    MsgBox(sLanguage(24), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, sLanguage(479))
                    Me.Close()
                Else
                    bRebuildDictionary = True
                    ' Click handler refreshes the label and OK state for whatever is selected now.
                    Call treeVersion_Click(Nothing, Nothing)
                End If

            End If
        End If
    End Sub

    Private Sub treeVersion_Click(sender As Object, e As EventArgs) Handles treeVersion.Click
        If treeVersion.SelectedNodes.Count = 1 Then
            If treeVersion.SelectedNodes(0).Tag = "" Then
                lblFileName.Text = sLanguage(28) & ":  "
                cmdOk.Enabled = False
            Else
                lblFileName.Text = sLanguage(28) & ":  " & UCase(treeVersion.SelectedNodes(0).Tag)
                cmdOk.Enabled = True
            End If
        Else
            lblFileName.Text = sLanguage(28) & ":  "
            cmdOk.Enabled = False
        End If
    End Sub

    Private Sub treeVersion_DoubleClick(ByVal sender As Object, e As EventArgs) Handles treeVersion.DoubleClick
        If treeVersion.SelectedNodes.Count = 1 Then
            If treeVersion.SelectedNodes(0).Tag <> "" Then
                NewVersion(treeVersion.SelectedNodes(0))
            End If
        End If
    End Sub

    Private Sub treeVersion_Collapsing(ByVal sender As Object, e As C1TreeViewCancelEventArgs) Handles treeVersion.Collapsing
        e.Node.Images.Clear()
        e.Node.Images.Add(2)
    End Sub

    Private Sub treeVersion_Expanding(ByVal sender As Object, e As C1TreeViewCancelEventArgs) Handles treeVersion.Expanding
        e.Node.Images.Clear()
        If e.Node.HasChildren Then
            e.Node.Images.Add(3)
        Else
            e.Node.Images.Add(1)
        End If
    End Sub

    ''' <summary>
    ''' Right click opens the popup only on a childless node with a file name; any other node is
    ''' expanded with all its descendants.
    ''' </summary>
    Private Sub treeVersion_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles treeVersion.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            If treeVersion.SelectedNodes.Count = 1 Then
                If treeVersion.SelectedNodes(0).Tag <> "" AndAlso treeVersion.SelectedNodes(0).Nodes.Count = 0 Then
                    oPopUp.Show(treeVersion, e.X, e.Y)
                Else
                    treeVersion.SelectedNodes(0).Expand(True)
                End If
            End If
        End If
    End Sub

    Private Sub frmVersions_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim wPlacement As Short

        ' Width check skips saving when the form has no real size.
        If Me.Width > 5 Then
            IniSavePos(Me, "Versions")

            ' Writes 0, 1 or 2, the value Load reads back.
            wPlacement = IIf(chkOption.CheckState = CheckState.Unchecked, 0, IIf(optSort(0).Checked, 1, 2))
            SetRegistry("Options", "VersionsPlacement", wPlacement)
        End If

        DeleteVersionsDictionary()

        gfrmVersions = Nothing

    End Sub

    Private Sub thisForm_VisibleChanged(sender As Object, e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            ' Nochmal die Help File als Pfadangabe setzen, da es da ein Fehler in VB gibt, wenn
            ' ein anderes Projekt im Dragon Net bearbeitet wurde
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    Private Sub frmVersions_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Selection and scrolling are repeated now that the form is on screen.
        ShowLastNode()
        SnapToDefaultButton(cmdOk)
    End Sub

    Private Sub ShowLastNode()
        If nLastNode IsNot Nothing Then
            nLastNode.Selected = True
            treeVersion.ScrollToNode(nLastNode, False, True)
            treeVersion.Refresh()
            treeVersion.FocusCell(nLastNode, 0)
            lblFileName.Text = sLanguage(28) & ":  " & UCase(nLastNode.Tag)
            cmdOk.Enabled = True
        Else
            cmdOk.Enabled = False
        End If

    End Sub

    Private Sub treeVersion_MouseMove(sender As Object, e As MouseEventArgs) Handles treeVersion.MouseMove
        pMousePos.X = e.X
        pMousePos.Y = e.Y
    End Sub

    Private Sub treeVersion_ApplyNodeCellToolTipText(sender As Object, e As C1TreeViewToolTipTextEventArgs)
        Dim sText As String
        sText = e.Node.GetValue(e.ColumnIndex)
        ' Tooltip appears only when the text, measured from the mouse x position, would run past
        ' the tree's right edge.
        If pMousePos.X + TextRenderer.MeasureText(sText, treeVersion.Font).Width > treeVersion.Width Then
            e.ToolTipText = sText
        Else
            e.ToolTipText = ""
        End If
    End Sub

    ''' <summary>
    ''' Dragging a node with a file name drags the actual file as a copy.
    ''' </summary>
    Private Sub treeVersion_ItemDrag(sender As Object, e As C1TreeViewItemDragEventArgs) Handles treeVersion.ItemDrag
        Dim sDragName As String
        If e.Nodes.Count = 1 Then
            If e.Nodes(0).Tag <> "" Then
                Dim FileColl As New System.Collections.Specialized.StringCollection
                Dim data As New DataObject
                sDragName = sApplicationDataPath & "\" & e.Nodes(0).Tag
                FileColl.Add(sDragName)
                data.SetFileDropList(FileColl)
                Me.DoDragDrop(data, DragDropEffects.Copy)
            End If
        End If
    End Sub

    Private Sub treeVersion_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles treeVersion.PreviewKeyDown

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            If treeVersion.SelectedNodes.Count = 1 Then
                If treeVersion.SelectedNodes(0).Tag <> "" Then
                    NewVersion(treeVersion.SelectedNodes(0))
                End If
            End If
            Exit Sub
        End If

    End Sub

    Private Sub treeVersion_SelectionChanged(sender As Object, e As C1TreeViewEventArgs) Handles treeVersion.SelectionChanged
        If treeVersion.SelectedNodes.Count = 1 Then
            If treeVersion.SelectedNodes(0).Tag = "" Then
                lblFileName.Text = sLanguage(28) & ":  "
                cmdOk.Enabled = False
            Else
                lblFileName.Text = sLanguage(28) & ":  " & UCase(treeVersion.SelectedNodes(0).Tag)
                cmdOk.Enabled = True
            End If
        Else
            cmdOk.Enabled = False
        End If
    End Sub

    Private Sub txtSearchVersion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSearchVersion.KeyPress
        Try

            ' Enter with new text filters and, when the text is not empty, expands the whole tree;
            ' the text is reselected so typing replaces it. Enter with unchanged text loads the
            ' selected version.
            If Asc(e.KeyChar) = 13 Then
                If sVersionPathList IsNot Nothing Then
                    If sOldSearchText <> txtSearchVersion.Text Then
                        sOldSearchText = txtSearchVersion.Text
                        ShowTreeVersions(sVersionPathList, txtSearchVersion.Text)
                        If sOldSearchText <> "" Then
                            treeVersion.ExpandAll()
                        End If
                        txtSearchVersion.Select()
                        txtSearchVersion.SelectAll()
                    Else
                        If treeVersion.SelectedNodes.Count = 1 Then
                            If treeVersion.SelectedNodes(0).Tag <> "" Then
                                NewVersion(treeVersion.SelectedNodes(0))
                            End If
                        End If
                    End If
                End If
                e.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    Private Sub txtSearchVersion_GotFocus(sender As Object, e As EventArgs) Handles txtSearchVersion.GotFocus
        ' No accept button while typing, so Enter reaches the KeyPress handler instead of pressing
        ' OK.
        Me.AcceptButton = Nothing
    End Sub

    Private Sub txtSearchVersion_LostFocus(sender As Object, e As EventArgs) Handles txtSearchVersion.LostFocus
        Me.AcceptButton = cmdOk
    End Sub

    ''' <summary>
    ''' Fills the OK drop-down from the recent versions, last entry first. Each entry's user part,
    ''' or its main part, is looked up in the first path that contains it; entries not found are
    ''' skipped.
    ''' </summary>
    Private Sub RecentVersionsToButton()
        Dim sPartPath() As String
        Dim sVersion As String
        Dim sVersions() As String
        Dim nStartIndex As Integer
        Dim nNewIndex As Integer

        cmdOk.Items.Clear()
        For i = sRecentVersions.Count - 1 To 0 Step -1
            sPartPath = Split(sRecentVersions(i), "\")
            If sPartPath.Count > 1 Then
                sVersion = sPartPath(1)
            Else
                sVersion = sPartPath(0)
            End If
            nStartIndex = sVersionPathList.FindIndex(Function(x) x.Contains(sVersion))
            If nStartIndex >= 0 Then
                sVersions = Split(sVersionPathList.ElementAt(nStartIndex), "\")
                ' Label starts from the second path part for sort index 1 or when the first part
                ' contains "oftware", else from the first part.
                If lSortIndex = 1 Then
                    nNewIndex = 1
                Else
                    If sVersions(0).Contains("oftware") Then
                        nNewIndex = 1
                    Else
                        nNewIndex = 0
                    End If
                End If
                sVersion = sVersions(nNewIndex)
                ' For these names the following path part is added in brackets.
                If sVersions(nNewIndex).Contains("Bootloader") OrElse sVersions(nNewIndex).Contains("Peripheral Expansion") OrElse sVersions(nNewIndex).Contains("Positioner") OrElse sVersions(nNewIndex).Contains("XIOS") Then
                    sVersion = sVersion & " (" & sVersions(nNewIndex + 1) & ")"
                End If
                If sPartPath.Count > 1 Then
                    ' Adds the folder parts; for "G\P\1.20\f" with no user part and index 0 the
                    ' label is "G - 1.20", with a user part "G - P - 1.20".
                    sVersion = sVersion & " - " & sVersions(sVersions.Count - 3) & " - " & sVersions(sVersions.Count - 2)
                Else
                    sVersion = sVersion & " - " & sVersions(sVersions.Count - 2)
                End If
                Dim tip = New C1.Win.C1Input.DropDownItem()
                tip.Text = sVersion
                tip.Tag = sRecentVersions(i)
                cmdOk.Items.Add(tip)
            End If
        Next

    End Sub

End Class
