''' <summary>
''' Builds and maintains TreeView nodes whose Name is a path key, so a node can be found again with
''' Nodes.Find. AddNodeAutoKey splits a path into parent key and leaf text, then finds or
''' recursively creates the parent chain before adding the leaf. Its naming scheme appends a file
''' extension chosen by the node's tag through Tags.GetExtByTag, and ResetPathKeys reapplies the
''' same scheme to a whole subtree. TreeSort reorders a tree with a given comparer while keeping the
''' selection.
''' </summary>
Module modAddNode
    ''' <summary>
    ''' The selected node is saved before sorting and restored afterwards; BeginUpdate and EndUpdate
    ''' suppress redrawing while the tree reorders. Null or empty trees are left unchanged.
    ''' </summary>
    Public Sub TreeSort(ByRef oTreeView As TreeView,
                        ByVal oClassSort As IComparer)
        If oTreeView IsNot Nothing AndAlso oTreeView.Nodes.Count > 0 Then
            Dim oSelTreeNode As TreeNode = oTreeView.SelectedNode
            oTreeView.BeginUpdate()
            oTreeView.TreeViewNodeSorter = oClassSort
            oTreeView.Sort()
            oTreeView.SelectedNode = oSelTreeNode
            oTreeView.EndUpdate()
        End If
    End Sub

    Public Sub SortTreeviewOfParametrizing()
        If bParametrizingActive Then
            ' Sorting happens only while the parametrizing form is active; its second tree is
            ' sorted with that form's NewSort comparer.
            TreeSort(gfrmParametrizing.treeParametrizing(1), New frmParametrizing.NewSort())
        End If
    End Sub

    ''' <summary>
    ''' Only RelationShip = tvwFullPath is handled; any other value returns Nothing. Errors are
    ''' shown in a message box and also yield Nothing.
    ''' </summary>
    Public Function AddNodeAutoKey(ByRef TreeView As TreeView,
                                   Optional ByRef Relative As Object = Nothing,
                                   Optional ByRef RelationShip As Object = Nothing,
                                   Optional ByRef Text As Object = Nothing,
                                   Optional ByRef Image As Object = Nothing,
                                   Optional ByRef SelectedImage As Object = Nothing,
                                   Optional ByRef FileImage As Object = Nothing,
                                   Optional ByRef SelectedFileImage As Object = Nothing,
                                   Optional ByVal AddFullPath As Boolean = True,
                                   Optional ByVal AddTag As String = "",
                                   Optional ByVal PopupMenu As Object = Nothing) As TreeNode
        AddNodeAutoKey = Nothing
        Try
            Dim oNode As TreeNode, oFileNode As TreeNode = Nothing,
                sKey As String = "", iPos As Short, sText As String = ""
            Select Case RelationShip
                Case tvwFullPath
                    ' The path is trimmed of leading and trailing separators. It is then split at
                    ' the last separator: for "A\B\c", sKey is "A\B" and sText is "c".
                    sKey = CheckPath(TreeView, CStr(Relative))
                    iPos = InStrRev(sKey, TreeView.PathSeparator)
                    If iPos Then
                        sText = Mid(sKey, iPos + 1)
                        sKey = Left(sKey, iPos - 1)
                    Else
                        ' If the path has no separator it becomes a root node named by its full
                        ' path.
                        Dim oTree As TreeNode
                        oTree = TreeView.Nodes.Add(sKey, sKey, Image, SelectedImage)
                        If oTree IsNot Nothing Then
                            With oTree
                                .Name = .FullPath
                            End With
                            AddNodeAutoKey = oTree
                        End If
                        Exit Function
                    End If
                    Dim oRoot As TreeNode = Nothing
                    ' The parent is looked up by Name anywhere in the tree, not only among the
                    ' root nodes.
                    If TreeView.Nodes.Find(sKey, True).Length > 0 Then
                        oRoot = TreeView.Nodes.Find(sKey, True)(0)
                    Else
                        oRoot = Nothing
                    End If
                    If oRoot Is Nothing Then
                        ' With AddFullPath off, a missing parent means nothing is added and
                        ' Nothing is returned.
                        If AddFullPath Then
                            iPos = InStrRev(sKey, TreeView.PathSeparator)
                            If iPos Then
                                ' Creates the missing ancestors recursively. For "A\B\c" this call
                                ' adds "A" as a root and then "B" under it. Intermediate nodes
                                ' receive the folder images as their file images, and AddTag is
                                ' passed down to them.
                                oRoot = AddNodeAutoKey(TreeView, sKey,
                                                       tvwFullPath, Image:=Image, SelectedImage:=SelectedImage,
                                                       FileImage:=Image, SelectedFileImage:=SelectedImage, AddTag:=AddTag)
                            Else
                                oRoot = TreeView.Nodes.Add(sKey, sKey, Image, SelectedImage)
                            End If
                        End If
                    End If
                    If oRoot IsNot Nothing Then
                        Try
                            If IsNothing(FileImage) Then
                                ' Without a FileImage the leaf uses image index 0. A failure to
                                ' find the parent again is caught here, leaving oFileNode as
                                ' Nothing.
                                oFileNode = TreeView.Nodes.Find(oRoot.Name, True)(0).Nodes.Add("", sText, 0)
                            Else
                                oFileNode = TreeView.Nodes.Find(oRoot.Name, True)(0).Nodes.Add("", sText, FileImage, SelectedFileImage)
                            End If
                        Catch ex As Exception
                            MessageBox.Show(ex.ToString)
                        End Try
                        If oFileNode IsNot Nothing Then
                            With oFileNode
                                ' Names the leaf as parent Name + "\" + text, plus the tag's
                                ' extension when a tag is given, so later lookups must use the
                                ' same form.
                                .Name = oRoot.Name + "\" + sText
                                If Not String.IsNullOrEmpty(AddTag) Then
                                    .Name &= Tags.GetExtByTag(AddTag)
                                    .Tag = AddTag
                                End If
                                If Not IsNothing(PopupMenu) Then
                                    .ContextMenuStrip = PopupMenu
                                End If
                            End With
                            AddNodeAutoKey = oFileNode
                        End If
                    End If
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    Private Function GetKeyNode(ByRef TreeView As TreeView, ByVal sPath As String) As String
        ' Both key helpers defer to a NodesInfo object stored in the tree's Tag. Without one,
        ' GetKeyNode returns the path unchanged and GetKeyFromNodes returns an empty string.
        Dim nodeInfo = TryCast(TreeView.Tag, modParametrizing.NodesInfo)
        If nodeInfo IsNot Nothing Then
            Return nodeInfo.Add(sPath)
        End If
        Return sPath
    End Function

    Private Function GetKeyFromNodes(ByRef TreeView As TreeView, ByVal sPath As String) As String
        Dim nodeInfo = TryCast(TreeView.Tag, modParametrizing.NodesInfo)
        If nodeInfo IsNot Nothing Then
            Return nodeInfo.GetNodeKey(sPath)
        End If
        Return String.Empty
    End Function

    Public Function CheckPath(ByRef TreeView As TreeView, ByRef Path As String) As String
        ' Converting PathSeparator to Char keeps only its first character, which is then trimmed
        ' from both ends of the path.
        CheckPath = Path.Trim(CType(TreeView.PathSeparator, Char))
    End Function

    Public Function TreeNodeLevel(ByRef TreeView As TreeView, ByRef Node As TreeNode) As Integer
        ' Counts the matches of PathSeparator, used as a regex pattern, in FullPath and adds one,
        ' so a root node is level 1.
        TreeNodeLevel = System.Text.RegularExpressions.Regex.Matches(Node.FullPath, TreeView.PathSeparator).Count + 1
    End Function

    ''' <summary>
    ''' The only RelationShip value AddNodeAutoKey acts on.
    ''' </summary>
    Public Const tvwFullPath As Short = 11

    ''' <summary>
    ''' Recursively renames a node and all its descendants to FullPath plus the extension for their
    ''' tag. A node without a tag gets no extension.
    ''' </summary>
    Public Sub ResetPathKeys(ByRef FromNode As TreeNode)
        With FromNode
            Dim sTag = If(.Tag IsNot Nothing, .Tag.ToString(), String.Empty)
            .Name = .FullPath & Tags.GetExtByTag(sTag)
            Dim oNode As TreeNode = .FirstNode
            While oNode IsNot Nothing
                ResetPathKeys(oNode)
                oNode = oNode.NextNode
            End While
        End With
    End Sub
    ''' <summary>
    ''' File extensions appended to node names; GetExtByTag selects among them.
    ''' </summary>
    Friend Class FileExtentsion
        Public Const crv = ".crv"
        Public Const cfg = ".cfg"
        Public Const norrolix = ".norrolix"
    End Class
    ''' <summary>
    ''' Tag strings stored on tree nodes.
    ''' </summary>
    Friend Class Tags
        Public Const Common = "Common"
        Public Const dir = "Folder"
        Public Const cfg = "cfg"
        Public Const norrolix = "norrolix"
        Public Const crv = "crv"
        Public Const crvT = "crvT"
        Public Const map = "map"
        Public Const curve = "curve"
        Public Const sensor = "sensor"

        Public Shared ReadOnly ConstOrder As String() = {Tags.cfg, Tags.norrolix, Tags.crvT, Tags.crv}

        Public Shared Function GetExtByTag(ByVal sTag As String) As String
            Select Case sTag
                ' Both crv and crvT nodes map to the .crv extension; tags without a mapped
                ' extension yield an empty string.
                Case Tags.crv, Tags.crvT : Return FileExtentsion.crv
                Case Tags.norrolix : Return FileExtentsion.norrolix
                Case Tags.cfg : Return FileExtentsion.cfg
                Case Else : Return String.Empty
            End Select
        End Function
    End Class
End Module
