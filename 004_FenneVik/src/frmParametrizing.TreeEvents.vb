' Manages the parameter tree on the parametrizing form: adding, renaming and deleting folders and
' files under sCustomerParamPath, opening tree items on double-click or Enter, and saving the form
' layout and the list of parameter paths in the registry. Root nodes stand for folders and child
' nodes for files, with each node's Name used as its path relative to sCustomerParamPath. A
' child's Tag picks the handling: "map", "curve" and "sensor" entries live inside a file and
' change only in the tree plus SaveFile, while other tags are real files. The handlers share
' nNodeClicked and wParamTree. AddMainFolder starts a label edit that AfterLabelEdit completes,
' and the Delete key greys a node before RemoveFolder deletes it or restores its colour.
Option Strict Off
Option Explicit On

Imports System.IO
Imports HwParameters
Imports HwParameters.Parameters
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1SplitContainer
Imports C1.Win.C1Command
Imports C1.Win.C1Input
Imports Microsoft.VisualBasic.FileIO
Partial Friend Class frmParametrizing
    Inherits System.Windows.Forms.Form
    Implements IFlexGridWithFilter

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Creates a folder with an unused name under sCustomerParamPath, adds its node to tree 1 and
    ''' puts that node straight into label edit; the rename the user types is applied on disk later
    ''' by treeParametrizing_AfterLabelEdit.
    ''' </summary>
    Private Sub AddMainFolder()
        Dim strName As String
        Dim nNode As TreeNode
        Dim sName As String
        Dim i As Short

        sName = ""
        strName = ""

        sName = sLanguage(845)

        ' Without a selected parameter path there is no base folder to create into, so nothing
        ' happens.
        If CStr(cmbParamList.Value) = "" Then Exit Sub
        If Not CreateDirectory(sCustomerParamPath) Then Exit Sub

        strName = sName
        i = 0
        ' Appends a counter until the name is free: if the localized base name "N" and "N1"
        ' already exist, the loop ends with "N2".
        Do While Directory.Exists(sCustomerParamPath & "\" & strName)
            i = i + 1
            strName = sName & i.ToString
        Loop


        If Not CreateDirectory(sCustomerParamPath & "\" & strName) Then Exit Sub

        nNode = AddNodeAutoKey(treeParametrizing(1), strName, CShort(11), Nothing, 5, 6, Nothing, Nothing, True, "", Nothing)

        sNewNodePath = sCustomerParamPath & "\" & strName


        ' Tag "Common" is not one of the tags that BeforeLabelEdit blocks, so the edit started
        ' below is allowed.
        nNode.Tag = "Common"
        treeParametrizing(1).SelectedNode = nNode
        ' LabelEdit is switched on only for this edit; AfterLabelEdit switches it off again after
        ' a successful rename.
        treeParametrizing(1).LabelEdit = True
        treeParametrizing(1).SelectedNode.BeginEdit()

        nNodeClicked = nNode
        RowsCountChange(_sevList_0, True, False, False)
    End Sub

    ''' <summary>
    ''' Deletes the item behind a node: a root node's folder, a child's file, or, for map, curve and
    ''' sensor entries, only the tree entry, which is then saved back into its file.
    ''' </summary>
    Private Sub RemoveFolder(ByRef nNode As TreeNode)
        Dim s As String
        Dim nFileCount As Short
        Dim nParent As TreeNode
        Dim strErr As String
        Dim diInfo As DirectoryInfo
        Dim fiInfosFile As FileInfo()
        Dim fiInfoFile As FileInfo
        Dim diInfoDir As DirectoryInfo()

        s = ""
        strErr = ""

        ' The node Name is the path relative to sCustomerParamPath, so this is the folder for root
        ' nodes and the full file path for child nodes.
        s = sCustomerParamPath & "\" & nNode.Name

        Try
            If nNode.Parent Is Nothing Then ' Then this is a folder
                'Check the Folder and delete the files
                '--------------------------
                diInfo = New DirectoryInfo(s & "\")
                fiInfosFile = diInfo.GetFiles("*.*")
                nFileCount = fiInfosFile.Length
                ' strErr is set before each risky step, so the Catch block reports the item that
                ' was being worked on when the error occurred.
                strErr = s & vbNewLine & sLanguage(865)
                ' Only setup, norrolix and curve files are deleted one by one. Other files are
                ' left to the recursive delete below.
                Dim aFileTypes = (From x In fiInfosFile Where EquallyOfAny(x.Extension, {Tags.GetExtByTag("cfg"), Tags.GetExtByTag("norrolix"), Tags.GetExtByTag("crv")}))
                For Each fiInfoFile In aFileTypes
                    ' While the folder node is expanded, the error text names the individual file
                    ' instead of the folder.
                    If treeParametrizing(1).Nodes(nNode.Index).IsExpanded Then
                        strErr = fiInfoFile.FullName & vbNewLine & sLanguage(864)
                    End If
                    My.Computer.FileSystem.DeleteFile(fiInfoFile.FullName)
                Next

                'Check if other files exist and delete the folder recursively
                '-------------------------------------------------------------
                diInfo = New DirectoryInfo(s & "\")
                diInfoDir = diInfo.GetDirectories()
                ' Both counts come from the same array, so the folder and its remaining contents
                ' are deleted whenever it has no subdirectories; a folder with subdirectories
                ' stays on disk, but its node is still removed below.
                If nFileCount <= fiInfosFile.Length And diInfoDir.Length <= 0 Then
                    My.Computer.FileSystem.DeleteDirectory(s, FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If

                treeParametrizing(1).Nodes.Remove(nNode)
                ClearList()
            Else ' Here is a file to delete 
                ' These entries exist only inside a file, so nothing is deleted on disk: the
                ' parent is selected and loaded through NodeClick, then SaveFile(False) writes the
                ' file without the removed entry.
                If nNode.Tag IsNot Nothing AndAlso StartsWithOfAny(nNode.Tag.ToString, {"map", "curve", "sensor"}) Then
                    nParent = nNode.Parent
                    nNode.Remove()
                    nNodeClicked = nParent
                    treeParametrizing(1).SelectedNode = nNodeClicked
                    NodeClick(wParamTree, nNodeClicked)
                    SaveFile(False)
                Else
                    ' Every other child node is a file, deleted from disk before its node is
                    ' removed, so a failed delete leaves the node in place.
                    strErr = s & vbNewLine & sLanguage(864)
                    My.Computer.FileSystem.DeleteFile(s)
                    nNode.Remove()

                    ' After Remove the tree may have chosen another selected node or none;
                    ' nNodeClicked follows it, and NodeClick can therefore receive Nothing.
                    If treeParametrizing(1).SelectedNode Is Nothing Then
                        nNodeClicked = Nothing
                    Else
                        nNodeClicked = treeParametrizing(1).SelectedNode
                    End If

                    treeParametrizing(1).SelectedNode = nNodeClicked
                    NodeClick(wParamTree, nNodeClicked)
                End If
            End If
        Catch exc As Exception When TypeOf exc Is UnauthorizedAccessException OrElse TypeOf exc Is IOException
            NORROLIXMsgBox(strErr, vbExclamation + vbOKOnly, "FenneVik", -1)
            ' Undoes the grey marking set in the Delete key handler. Exceptions other than
            ' UnauthorizedAccessException and IOException are not caught here.
            nNode.BackColor = Color.White
        End Try
    End Sub

    Private Sub tmrDragDrop_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrDragDrop.Tick
        ' Each timer tick hands the drag and drop check to CheckDragDropWind.
        CheckDragDropWind()
    End Sub

    ''' <summary>
    ''' Applies a finished label edit to the file system: a folder or file is moved to the new name,
    ''' and on any failure CancelEdit restores the old label.
    ''' </summary>
    Private Sub treeParametrizing_AfterLabelEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.NodeLabelEditEventArgs)
        Dim awInvalid() As Char
        Dim strNewText As String = eventArgs.Label
        Dim iNode As Short = treeParametrizing.GetIndex(eventSender)
        Dim sOldPath As String
        Dim sNewPath As String

        sOldPath = ""
        sNewPath = ""


        'selected text in Listbox is modified
        If strNewText Is Nothing Then
            eventArgs.CancelEdit = True
            Exit Sub
        End If

        awInvalid = Path.GetInvalidFileNameChars()
        ' Rejects a name that contains any character not allowed in file names, such as "a:b",
        ' before anything on disk is touched.
        If awInvalid.Intersect(strNewText.ToArray).Count > 0 Then
            NORROLIXMsgBox(treeParametrizing(iNode).SelectedNode.Text & " " & sLanguage(869) & vbNewLine & sLanguage(481), vbExclamation + vbOKOnly, "FenneVik", -1)
            eventArgs.CancelEdit = True
            Exit Sub
        End If


        With treeParametrizing(iNode).SelectedNode

            ' Old path from the node Name, which still holds the name from before the edit.
            sOldPath = sCustomerParamPath & "\" & .Name

            ' Folder Node
            If .Parent Is Nothing Then
                sNewPath = sCustomerParamPath & "\" & strNewText
                Try
                    ' Each exception type gets its own message text; the node text changes only
                    ' after the move has succeeded.
                    Directory.Move(sOldPath, sNewPath)
                Catch exc As IOException
                    NORROLIXMsgBox(.Text & " " & sLanguage(869) & vbNewLine & sLanguage(871), vbExclamation + vbOKOnly, "FenneVik", -1)
                    eventArgs.CancelEdit = True
                    Exit Sub
                Catch exc As ArgumentException
                    NORROLIXMsgBox(.Text & " " & sLanguage(869) & vbNewLine & sLanguage(481), vbExclamation + vbOKOnly, "FenneVik", -1)
                    eventArgs.CancelEdit = True
                    Exit Sub
                Catch exc As UnauthorizedAccessException
                    NORROLIXMsgBox(.Text & " " & sLanguage(869) & vbNewLine & sLanguage(1660), vbExclamation + vbOKOnly, "FenneVik", -1)
                    eventArgs.CancelEdit = True
                    Exit Sub
                Catch ex As Exception
                    NORROLIXMsgBox(.Text & " " & sLanguage(869), vbExclamation + vbOKOnly, "FenneVik", -1)
                    ' modified text is incorrect
                    eventArgs.CancelEdit = True
                    Exit Sub
                End Try
                .Text = strNewText
            Else
                ' it is a file
                If StartsWithOfAny(.Tag.ToString, {"map", "curve", "sensor"}) Then
                    .Text = strNewText
                    Exit Sub
                End If
                Dim sExt As String = ""

                ' The user types the name without extension and the extension is taken from the
                ' node's tag, so with parent folder "A" and new text "B" the target is
                ' sCustomerParamPath\A\B plus that extension.
                sExt = Tags.GetExtByTag(.Tag.ToString)

                sNewPath = sCustomerParamPath & "\" & .Parent.FullPath & "\" & strNewText & sExt

                Try
                    File.Move(sOldPath, sNewPath)
                Catch exc As IOException
                    NORROLIXMsgBox(.Text & " " & sLanguage(869) & vbNewLine & sLanguage(870), vbExclamation + vbOKOnly, "FenneVik", -1)

                    eventArgs.CancelEdit = True
                    Exit Sub
                Catch exc As ArgumentException
                    NORROLIXMsgBox(.Text & " " & sLanguage(869) & vbNewLine & sLanguage(481), vbExclamation + vbOKOnly, "FenneVik", -1)
                    eventArgs.CancelEdit = True
                    Exit Sub
                Catch exc As UnauthorizedAccessException
                    NORROLIXMsgBox(.Text & " " & sLanguage(869) & vbNewLine & sLanguage(1660), vbExclamation + vbOKOnly, "FenneVik", -1)
                    eventArgs.CancelEdit = True
                    Exit Sub
                Catch ex As Exception
                    NORROLIXMsgBox(.Text & " " & sLanguage(869), vbExclamation + vbOKOnly, "FenneVik", -1)
                    ' modified text is incorrect
                    eventArgs.CancelEdit = True
                    Exit Sub
                End Try
                .Text = strNewText
            End If

            With treeParametrizing(iNode)
                ResetPathKeys(.SelectedNode)
            End With
            ' Labels can be edited again only after code such as AddMainFolder switches LabelEdit
            ' back on.
            treeParametrizing(iNode).LabelEdit = False
        End With

    End Sub

    ''' <summary>
    ''' Decides whether a label edit may start: it is refused with no selection, in tree 0, and for
    ''' tags exactly equal to curve, map or sensor.
    ''' </summary>
    Private Sub treeParametrizing_BeforeLabelEdit(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.NodeLabelEditEventArgs)
        Dim nListIndex As Short = treeParametrizing.GetIndex(eventSender)

        If treeParametrizing(wParamTree).SelectedNode Is Nothing Then
            eventArgs.CancelEdit = True
            Exit Sub
        End If

        ' This is an exact tag match, so tags that only begin with these words pass here and are
        ' then relabelled without a file move in AfterLabelEdit.
        If nListIndex = 0 Or EquallyOfAny(treeParametrizing(wParamTree).SelectedNode.Tag.ToString, {"curve", "map", "sensor"}) Then
            eventArgs.CancelEdit = True
            Exit Sub
        Else
            nNodeClicked = treeParametrizing(wParamTree).SelectedNode
        End If
    End Sub


    ''' <summary>
    ''' Collapsing a root folder selects it and reloads it through NodeClick; a collapsed child node
    ''' is reloaded only when it is already the selected node.
    ''' </summary>
    Private Sub treeParametrizing_AfterCollapse(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs)
        Dim nNode As TreeNode = eventArgs.Node
        Dim iNode As Short = treeParametrizing.GetIndex(eventSender)

        If eventArgs.Node.Parent Is Nothing Then treeParametrizing(iNode).SelectedNode = eventArgs.Node

        If treeParametrizing(iNode).SelectedNode Is nNode Then
            NodeClick(iNode, nNode)
        End If
    End Sub

    ''' <summary>
    ''' Opens the selected child node according to its Tag; root folders, at level 0, are ignored.
    ''' </summary>
    Private Sub treeParametrizing_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim nListIndex As Short = treeParametrizing.GetIndex(eventSender)
        Dim sNodePath As String
        Dim nNode As TreeNode = treeParametrizing(nListIndex).SelectedNode

        If nNode Is Nothing Then Exit Sub

        With nNode
            If .Level <= 0 Then Exit Sub

            sNodePath = sCustomerParamPath & "\" & .Name

            ' Only leaf map or curve entries are loaded; GetNextString derives the first argument
            ' from the tag.
            If .GetNodeCount(False) = 0 And StartsWithOfAny(.Tag.ToString, {"map", "curve"}) Then
                Dim sTag = .Tag.ToString

                LoadCurveOrMap(GetNextString(sTag), sTag, False)
            ElseIf .Tag.ToString.StartsWith("sensor") Then
                If Not bSensorMonitoringActive Then
                    gfrmSensorMonitoring = New frmSensorMonitoring

                    gfrmSensorMonitoring.MdiParent = gfrmMain
                    ShowForm(gfrmSensorMonitoring)
                    ' The sensor index is the tag with "sensor" removed, so "sensor3" selects
                    ' sensor 3.
                    gfrmSensorMonitoring.SelectedSensorIndex = CInt(.Tag.ToString.Replace("sensor", ""))
                Else
                    ' When the sensor form is already the active child window, the click changes
                    ' nothing.
                    If GetActivChildForm() = DcForm.frmSensorMonitoring Then Exit Sub

                    gfrmSensorMonitoring.SelectedSensorIndex = CInt(.Tag.ToString.Replace("sensor", ""))

                    If gfrmSensorMonitoring.WindowState = FormWindowState.Minimized Then
                        gfrmSensorMonitoring.WindowState = FormWindowState.Normal
                    Else
                        gfrmSensorMonitoring.Focus()
                    End If
                End If

            ElseIf .Tag.ToString = "norrolix" Then
                ' Points the setup file slot at this file before ParamValuesLoad reads it.
                sFileDlg(CShort(Files.setup)).sPath = Path.GetDirectoryName(sNodePath) & "\"
                sFileDlg(CShort(Files.setup)).sFileName = Path.GetFileName(sNodePath)

                ParamValuesLoad(False, False, False)

            ElseIf .Tag.ToString.StartsWith("crv") Then
                sFileDlg(CShort(Files.curves)).sPath = Path.GetDirectoryName(sNodePath) & "\"
                sFileDlg(CShort(Files.curves)).sFileName = Path.GetFileName(sNodePath)

                Dim bCurveT As Boolean = False
                If .Tag.ToString = "crvT" Then bCurveT = True

                ' "crvT" files go to the T graph and every other "crv" tag to the X graph, each
                ' only when its menu item is available and enabled; PerformClick opens the graph
                ' form before its curve parameters are loaded.
                If bCurveT Then
                    If gfrmMain.MenuItemGrafikT.Available And gfrmMain.MenuItemGrafikT.Enabled Then
                        gfrmMain.MenuItemGrafikT.PerformClick()
                        gfrmGraphT.LoadCurveParams()
                    End If
                Else
                    If gfrmMain.MenuItemGrafikX.Available And gfrmMain.MenuItemGrafikX.Enabled Then
                        gfrmMain.MenuItemGrafikX.PerformClick()
                        gfrmGraphX.LoadCurveParams()
                    End If
                End If

            End If
        End With
    End Sub

    Private Sub treeParametrizing_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim KeyPress As Short
        Dim strErr As String
        Dim nNodeTreeIndex As Short = treeParametrizing.GetIndex(eventSender)
        Dim nSelectedNode As TreeNode

        strErr = ""

        ' Delete works only while tree 1 is the active parameter tree.
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Delete And wParamTree = 1 Then
            If treeParametrizing(nNodeTreeIndex).SelectedNode IsNot Nothing And treeParametrizing(nNodeTreeIndex).Nodes.Count > 0 Then

                nSelectedNode = treeParametrizing(nNodeTreeIndex).SelectedNode
                With nSelectedNode
                    ' Grey marks the node as pending deletion; it goes back to white when the user
                    ' answers No or when RemoveFolder fails.
                    .BackColor = ColorFromOle(&HC0C0C0)

                    ' The question text depends on the kind of node; a child node without a Tag
                    ' gets an empty text.
                    If .Parent Is Nothing Then
                        strErr = sLanguage(867)
                    ElseIf .Tag IsNot Nothing Then
                        If EquallyOfAny(.Tag.ToString, {"norrolix", "crv", "crvT"}) Then
                            strErr = sLanguage(1795)
                        ElseIf StartsWithOfAny(.Tag.ToString, {"map", "curve", "sensor"}) Then
                            strErr = sLanguage(868)
                        Else
                            strErr = sLanguage(872)
                        End If
                    End If

                    KeyPress = NORROLIXMsgBox(strErr, vbQuestion + vbYesNo, "FenneVik", -1)

                    ' Focus goes back to the tree after the message box so keyboard handling
                    ' continues there.
                    treeParametrizing(nNodeTreeIndex).Focus()

                    If KeyPress = MsgBoxResult.No Then
                        .BackColor = Color.White
                    Else
                        RemoveFolder(nSelectedNode)
                    End If
                End With
            End If

        ElseIf eventArgs.KeyCode = Windows.Forms.Keys.Apps And wParamTree = 1 Then
            If treeParametrizing(nNodeTreeIndex).SelectedNode IsNot Nothing Then
                ' The context-menu key is turned into a right click at the selected node's
                ' position, or at 10,10 with no selection, and Handled keeps the tree from
                ' handling the key itself.
                treeParametrizing_MouseDown(eventSender, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Right, 1, treeParametrizing(nNodeTreeIndex).SelectedNode.Bounds.X, treeParametrizing(nNodeTreeIndex).SelectedNode.Bounds.Y, 0))
            Else
                treeParametrizing_MouseDown(eventSender, New System.Windows.Forms.MouseEventArgs(Windows.Forms.MouseButtons.Right, 1, 10, 10, 0))
            End If
            eventArgs.Handled = True
        End If


    End Sub

    Private Sub treeParametrizing_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim KeyAscii As Integer = AscW(eventArgs.KeyChar)
        Dim nNodeTreeIndex As Short = treeParametrizing.GetIndex(eventSender)

        ' Enter (code 13) on a selected node behaves like a double-click.
        If KeyAscii = 13 And treeParametrizing(nNodeTreeIndex).SelectedNode IsNot Nothing Then
            If treeParametrizing(nNodeTreeIndex).SelectedNode IsNot Nothing Then
                treeParametrizing_DoubleClick(eventSender, Nothing)
            End If
        End If
    End Sub

    Private Sub treeParametrizing_NodeClick(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs)
        Dim nNode As TreeNode = eventArgs.Node
        Dim nListIndex As Short = treeParametrizing.GetIndex(eventSender)
        Dim nInfo As TreeViewHitTestInfo = treeParametrizing(nListIndex).HitTest(eventArgs.Location)

        ' Clicks on the expand glyph only expand or collapse and do not load the node.
        If nInfo.Location <> TreeViewHitTestLocations.PlusMinus Then
            ' While bMaskOn is set, clicking the node that is already current, as either
            ' nNodeClicked or nNodeLastClicked, does not reload it.
            If nNodeClicked Is nNode And bMaskOn Then Exit Sub
            If nNodeLastClicked Is nNode And bMaskOn Then Exit Sub

            NodeClick(nListIndex, nNode)
        End If
    End Sub

    ''' <summary>
    ''' Restores the form from the registry: selected tab, the list of parameter paths, the current
    ''' path, the splitter and window layout, and the grid column widths; SaveIni writes the same
    ''' keys.
    ''' </summary>
    Private Sub LoadIni()

        Dim nLengthCommonPath As Integer
        Dim i As Short
        Dim iEntry As Object
        Dim nRegValue As Integer
        Dim sTestPerson As String

        sTestPerson = ""

        Try
            wSelectedTab = CShort(GetRegistry("Parametrizing", "ParametrizingTree", 1))
            ' The tab index is stored 1-based, as SaveIni writes it, and is turned back into
            ' 0-based here with the range 0 to 1.
            wSelectedTab -= 1
            ValueRangeChecking(wSelectedTab, 0, 1, Nothing, Nothing)


            bParamList = CBool(GetRegistry("Parametrizing", "ParamListState", False))

            iEntry = 0
            ' Reads ParamList0, ParamList1 and so on until an empty value is read; a path already
            ' in the combo box is also cleared to "" and so ends the loop, while a path whose
            ' folder is missing is skipped and reading goes on.
            Do
                sTestPerson = CStr(GetRegistry("Parametrizing", "ParamList" & iEntry.ToString, ""))

                If Directory.Exists(sTestPerson) Then
                    For i = 0 To cmbParamList.Items.Count - 1
                        If cmbParamList.Items.Item(i) = sTestPerson Then sTestPerson = ""
                    Next i

                    If sTestPerson <> "" Then
                        nLengthCommonPath = sTestPerson.LastIndexOf(Convert.ToChar(92))
                        ' if the path ends with a backslash, delete the last backslash
                        If nLengthCommonPath = sTestPerson.Length - 1 Then sTestPerson = sTestPerson.Substring(0, nLengthCommonPath)

                        cmbParamList.Items.Add(sTestPerson)
                    End If
                End If
                iEntry += 1
            Loop While sTestPerson <> ""

            sTestPerson = CStr(GetRegistry("Parametrizing", "ParamList", ""))

            ' The last used path is selected when its folder still exists; otherwise the first
            ' entry in the list is used.
            If CheckTask(Function() Directory.Exists(sTestPerson)) Then
                cmbParamList.SelectedItem = sTestPerson
            ElseIf cmbParamList.Items.Count > 0 Then
                cmbParamList.SelectedItem = cmbParamList.Items.Item(0)
            End If

            ' A selected path becomes sCustomerParamPath and is watched for changes; with no
            ' selection, an already set sCustomerParamPath is put into the combo box instead.
            If CStr(cmbParamList.SelectedItem) <> "" Then
                sCustomerParamPath = CStr(cmbParamList.SelectedItem)
                MakeFileDirWatch(sCustomerParamPath)
            Else
                If Not sCustomerParamPath = "" Then
                    cmbParamList.Value = sCustomerParamPath
                    cmbParamList.Items.Add(sCustomerParamPath)
                End If
            End If

            ToolTip1.SetToolTip(cmbParamList, sCustomerParamPath)

            ' With the path list shown, the minimum width also makes room for the list pane;
            ' ImageIndex 8 or 7 shows the matching button state.
            If bParamList Then
                cmdParamList.ImageIndex = 8
                MinimumSize = New System.Drawing.Size(SplitFrameMain.MinWidth + SplitFrameLists.MinWidth + System.Windows.Forms.SystemInformation.FrameBorderSize.Width * 2 + SplitFramesContainer.SplitterWidth, 5 * cmdParamList.Height)
            Else
                MinimumSize = New Size(SplitFrameMain.MinWidth + (System.Windows.Forms.SystemInformation.FrameBorderSize.Width * 4) + SplitFramesContainer.SplitterWidth, 5 * cmdParamList.Height)
                cmdParamList.ImageIndex = 7
            End If

            With SplitFrameMain
                .Width = CInt(GetRegistry("Parametrizing", "SplitterLeftNet", SplitFrameMain.MinWidth))
            End With


            ' When no saved position can be restored, the form uses its minimum width and the
            ' windows are tiled.
            If Not IniLoadPos(Me, "frmParametrizing") Then
                Width = MinimumSize.Width
                ArrangeWindows("MenuItemWinTile")
            End If

            nRegValue = GetRegistry("Parametrizing", "NumberColSizeNet", 54)
            _sevList_0.Cols(0).Width = nRegValue

            nRegValue = GetRegistry("Parametrizing", "NameColSizeNet", 155)
            _sevList_0.Cols(1).Width = nRegValue

            nRegValue = GetRegistry("Parametrizing", "ValueColSizeNet", 60)
            ' A stored value column width from 137 to 144 is raised to 144, so 140 loads as 144,
            ' while 136 or 145 load unchanged.
            If nRegValue >= 137 And nRegValue <= 144 Then nRegValue = 144
            _sevList_0.Cols(2).Width = nRegValue

            nRegValue = GetRegistry("Parametrizing", "UnitColSizeNet", 66)
            _sevList_0.Cols(3).Width = nRegValue

            nRegValue = GetRegistry("Parametrizing", "RangeColSizeNet", 135)
            _sevList_0.Cols(4).Width = nRegValue

            nRegValue = GetRegistry("Parametrizing", "LevelColSizeNet", 54)
            _sevList_0.Cols(5).Width = nRegValue

        Catch exc As Exception
            GlobalErrorHandler()
        End Try
    End Sub

    ''' <summary>
    ''' Writes the settings that LoadIni reads back, plus the list width.
    ''' </summary>
    Private Sub SaveIni()
        Dim i As Short
        Dim sValue As String

        ' Save size, position, maximized/minimized state 
        IniSavePos(Me, "frmParametrizing")

        SetRegistry("Parametrizing", "ParamListState", bParamList)

        ' Stored 1-based; LoadIni subtracts 1 again.
        SetRegistry("Parametrizing", "ParametrizingTree", tabParametrizing.SelectedIndex + 1)

        SetRegistry("Parametrizing", "ParamList", sCustomerParamPath)

        ' Entries are numbered from 0 in combo box order, the order in which LoadIni reads them
        ' back.
        For i = 0 To cmbParamList.Items.Count - 1
            sValue = cmbParamList.Items.Item(i)
            SetRegistry("Parametrizing", "ParamList" & i.ToString, sValue)
        Next i

        With SplitFrameMain
            SetRegistry("Parametrizing", "SplitterLeftNet", .Width)
        End With
        SetRegistry("Parametrizing", "ListWidthNet", Me.ClientSize.Width - SplitFrameLists.Width)

        SetRegistry("Parametrizing", "NumberColSizeNet", _sevList_0.Cols(0).Width)
        SetRegistry("Parametrizing", "NameColSizeNet", _sevList_0.Cols(1).Width)
        SetRegistry("Parametrizing", "ValueColSizeNet", _sevList_0.Cols(2).Width)
        SetRegistry("Parametrizing", "UnitColSizeNet", _sevList_0.Cols(3).Width)
        SetRegistry("Parametrizing", "RangeColSizeNet", _sevList_0.Cols(4).Width)
        SetRegistry("Parametrizing", "LevelColSizeNet", _sevList_0.Cols(5).Width)
    End Sub

End Class
