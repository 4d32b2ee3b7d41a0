' Handles the parameter-path combo box, ordering of parameter tree nodes, copying of some
' parameter files, and filtering of the _sevList_0 grid. When a new path is picked,
' sCustomerParamPath changes, a file watcher is attached, and the customer tree is rebuilt, sorted
' and its list cleared. ValueChanged keeps sOldFullPath as the last value containing ":" and puts
' it back when typed text lacks one. Grid events and the IFlexGridWithFilter members pass their
' work to Params or frmLvwListe(0), sharing form flags such as bListFilterRow, bCommonListFilter,
' bParamFilterOn and bMaskParamFilterOn.
Imports System.IO
Imports System.Linq
Imports C1.Win.C1FlexGrid
Imports HwParameters.Parameters
Imports System.Collections.Generic
Imports C1.Win.C1Input

Partial Friend Class frmParametrizing
    Inherits System.Windows.Forms.Form
    Implements IFlexGridWithFilter

    Public Enum ParamTree As Integer
        _DEFAULT = 0
        _FAVOR = 1
    End Enum

    ' Sortiert die Nodes in Extension + Text
    Public Class NewSort : Implements IComparer
        ''' <summary>
        ''' Roots compare equal. Nodes with the same tag sort by text. If either tag is cfg, norrolix,
        ''' crv or crvT, the tag order in ConstOrder decides and the result is never 0. All other
        ''' nodes sort by text. A Nothing node throws.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' CType yields Nothing for a Nothing argument, so the check below catches it, but an
            ' object that is not a TreeNode throws InvalidCastException here.
            Dim tx As TreeNode = CType(x, TreeNode)
            Dim ty As TreeNode = CType(y, TreeNode)
            If tx Is Nothing Or ty Is Nothing Then
                Throw New Exception()
            End If
            If tx.Parent Is Nothing Then Return 0
            If ty.Parent Is Nothing Then Return 0
            Dim sTagsWithAddedProp As String() = {"cfg", "norrolix", "crv", "crvT"} 'Tags bei denen ein weiteres Property dazu kommt. Das zweite Property sorgt dafür dass z.B. cfg sortiert nach Sensortyp im Tree angezeigt wird.
            ' Tag.ToString is called on both nodes, so every non-root node must carry a Tag or
            ' this throws NullReferenceException.
            If tx.Tag.ToString = ty.Tag.ToString Then 'gleiche Tags - einfach alphabetisches sortieren
                Return String.Compare(tx.Text, ty.Text)
            ElseIf EquallyOfAny(tx.Tag.ToString, sTagsWithAddedProp) Or EquallyOfAny(ty.Tag.ToString, sTagsWithAddedProp) Then
                ' A tag absent from ConstOrder gets index -1 and sorts before any listed tag; for
                ' example, a tag at index 2 against one at index 4 returns -1.
                If Array.IndexOf(modAddNode.Tags.ConstOrder, tx.Tag.ToString) < Array.IndexOf(modAddNode.Tags.ConstOrder, ty.Tag.ToString) Then
                    Return -1
                Else
                    Return 1
                End If
            Else
                Return String.Compare(tx.Text, ty.Text)
            End If
        End Function
    End Class

    Private Sub MenuItemCopyFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemCopyFile.Click
        ' The node's Name is the file name relative to sCustomerParamPath, which is how the source
        ' path is built.
        Dim oNodeSelected As TreeNode = treeParametrizing(modParametrizing.wParamTree).SelectedNode
        If oNodeSelected.Tag.ToString.EquallyOfAny({"crv", "crvT", "norrolix"}) Then
            Dim sNewFileName As String = Files.GetFileNameCopy(sCustomerParamPath & "\" & oNodeSelected.Name)
            ' File.Copy is called without overwrite, so it throws if a file already has the name
            ' GetFileNameCopy returned.
            File.Copy(sCustomerParamPath & "\" & oNodeSelected.Name, sNewFileName)
        End If
    End Sub

    Private Sub _sevList_0_MouseLeaveCell(ByVal sender As Object, ByVal e As RowColEventArgs) Handles _sevList_0.MouseLeaveCell
        Dim grid As C1FlexGrid = sender
        ' Setting Nothing removes the tooltip so a cell's text does not stay shown after the
        ' pointer leaves it.
        ToolTip1.SetToolTip(grid, Nothing)
    End Sub

    Private Sub frmParametrizing_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Params.RowsCountChange(_sevList_0, True, True, True)
    End Sub

    Private Sub cmdParamList_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowser.LostFocus, cmdParamList.LostFocus
        ' The guard covers a tab control with no selected page; otherwise focus goes back to the
        ' active page after either button loses it.
        If Not tabParametrizing.SelectedTab Is Nothing Then tabParametrizing.SelectedTab.Focus()
    End Sub

    Private Sub cmbParamList_Formatting(ByVal sender As Object, ByVal e As FormatEventArgs) Handles cmbParamList.Formatting
        ' CStr of Nothing gives "", so an unset value also leaves the display text unchanged.
        If CStr(cmbParamList.Value) = "" Then Exit Sub

        Dim sVal As String = CStr(cmbParamList.Value)
        Dim lSlash As Integer
        If e.Target = FormatTargetEnum.ValueForDisplay Then
            lSlash = sVal.LastIndexOf(Convert.ToChar(92))
            ' Display text is replaced only when the character is found past position 0 and is not
            ' the last one; -1, 0 and a trailing match keep the full value.
            If Not lSlash = sVal.Length - 1 And lSlash > 0 Then
                e.Text = " " & MidString(sVal, lSlash + 1, 0)
            End If
        End If
    End Sub

    Private Sub cmbParamList_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbParamList.ValueChanged
        Dim sParamPathInCombo As String = String.Empty
        If cmbParamList.Value IsNot Nothing Then
            sParamPathInCombo = cmbParamList.Value.ToString
        End If
        If sParamPathInCombo.IndexOf(":") < 0 Then 'Falls der User etwas eintippt wird der alte Wert wieder eingetragen
            If Not String.IsNullOrEmpty(sOldFullPath) Then
                cmbParamList.SelectedItem = sOldFullPath
                ' The restored value contains ":", so the ValueChanged this raises takes the else
                ' branch and only stores it again, ending the re-entry.
                cmbParamList.Value = sOldFullPath
            End If
        Else
            sOldFullPath = sParamPathInCombo
        End If
    End Sub

    Private Sub cmbParamList_SelectedItemChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbParamList.SelectedItemChanged
        If cmbParamList.SelectedItem Is Nothing Then Exit Sub

        ' The item text is used directly as the directory path.
        Dim s As String = cmbParamList.SelectedItem.ToString

        ' Selection changes during loading are ignored so the tree is not built before the form is
        ' ready.
        If bFormIsLoaded Then
            ' A vanished folder refreshes the path list and removes that entry without a switch.
            If Not Files.CheckTask(Function() Directory.Exists(s)) Then
                CustomerPathListRefresh()
                CustomerPathRemove()
                Exit Sub
            End If

            ' Picking the path already in use does nothing, which avoids rebuilding the tree.
            If Not s = "" And Not sCustomerParamPath = s Then
                ToolTip1.SetToolTip(cmbParamList, s)
                sCustomerParamPath = s
                ' The watcher moves first, then the tree is rebuilt and sorted; the list is
                ' cleared afterwards because its rows belong to the old path.
                MakeFileDirWatch(sCustomerParamPath)
                Params.GetCustomerTree(True)
                modAddNode.SortTreeviewOfParametrizing()
                ClearList()
                If bMaskOn Then Params.ToggleMask(False)
            End If
        End If
    End Sub

    Private Sub SetColorsCombobox()
        cmbParamList.BackColor = Color.White
        cmbParamList.Style.HotItemBackColor = SystemColors.MenuHighlight
        cmbParamList.Style.HotItemBorderColor = SystemColors.MenuHighlight
        cmbParamList.Style.HotItemForeColor = SystemColors.HighlightText
    End Sub

    Private Sub ParametersVerification(ByRef iParamNumbers() As Integer)
        ' An empty array runs no adjustment.
        For i As Integer = 0 To iParamNumbers.Length - 1 'Zur Zeit nur für AAS implementiert
            Params.FieldParameterAdjustment(iParamNumbers(i))
        Next
    End Sub

#Region "Handler die nur für das _sevSystemList_0 gelten"
    Private Sub sevList_KeyPressEdit(ByVal sender As Object, ByVal e As KeyPressEditEventArgs) Handles _sevList_0.KeyPressEdit
        Dim oSender As C1FlexGrid = sender
        ' Only edits in the Value column reach KeyPressEditInGrid.
        If e.Col = oSender.Cols("Value").Index Then
            Params.KeyPressEditInGrid(oSender, e, 0, bListFilterRow)
        End If
    End Sub

    Private Sub sevList_KeyUpEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs) Handles _sevList_0.KeyUpEdit
        Dim oSender As C1FlexGrid = sender
        If e.Row = FilterRowIndex And bListFilterRow Then
            ' The key code becomes a character through Chr so filter-row typing reuses the
            ' key-press path; for letter keys this gives the upper-case code, e.g. key A (65)
            ' gives "A".
            Dim oArgs As New KeyPressEditEventArgs(e.Row, e.Col, Chr(e.KeyCode))
            Params.KeyPressEditInGrid(oSender, oArgs, 0, bListFilterRow)
        End If
    End Sub

    Public Sub FilterByParamNumber(ByVal oParamNumbers() As Object, Optional oGrid As C1FlexGrid = Nothing) Implements IFlexGridWithFilter.FilterByParamNumber
        frmLvwListe(0).FilterByParamNumber(oParamNumbers, oGrid)
    End Sub

    Public Function IsFilterRowCompletelyEmpty(ByRef sObj As C1FlexGrid, iCol As Integer) As Boolean Implements IFlexGridWithFilter.IsFilterRowCompletelyEmpty
        ' Column -1 is passed whatever iCol holds.
        Return Params.IsFilterRowCompletelyEmpty(Me, sObj, -1)
    End Function

    Public Sub SetCommonFilter(sTextForSearch As String, Optional oGrid As C1FlexGrid = Nothing) Implements IFlexGridWithFilter.SetCommonFilter
        If oGrid Is Nothing Then oGrid = _sevList_0
        If Not sTextForSearch Is Nothing Then
            ' Only column 1 receives the search filter.
            oGrid.Cols(1).Filter = Params.CreateFilter(sTextForSearch)
        Else
            ' After the filter is cleared, visibility is rechecked as unfiltered and the zebra
            ' colours are reapplied, since the set of shown rows changed.
            oGrid.Cols(1).Filter = Nothing
            CheckVisibilityListRows(oGrid, False)
            Params.SetZebraColor(oGrid)
        End If
    End Sub

    Private Sub CheckVisibilityListRows(Optional oGrid As C1FlexGrid = Nothing, _
                                        Optional bFilterActive As Boolean = False) Implements IFlexGridWithFilter.CheckVisibilityListRows
        If oGrid Is Nothing Then oGrid = _sevList_0
        Params.CheckVisibilityListRows(Me, oGrid, bFilterActive)
    End Sub

    Private Sub _sevList_0_AfterFilter(ByVal sender As Object, ByVal e As EventArgs) Handles _sevList_0.AfterFilter
        Dim oSender As C1FlexGrid = sender
        Dim bFilterActive As Boolean
        ' Filter events raised while the form loads are ignored.
        If Not bFormIsLoaded Then Exit Sub

        If Not oSender.Editor Is Nothing Or bCommonListFilter Then
            ' The filter counts as active when the open editor holds text or any filter-row cell
            ' is filled.
            bFilterActive = ( _
                Not oSender.Editor Is Nothing AndAlso _
                CType(oSender.Editor, TextBox).Text.Length > 0 _
            ) Or Not IsFilterRowCompletelyEmpty(oSender, oSender.Col)
            CheckVisibilityListRows(oSender, bFilterActive)
        Else
            ' Without an editor or common filter, the filter counts as active only when both the
            ' parameter filter and its mask flag are on.
            CheckVisibilityListRows(oSender, bParamFilterOn And bMaskParamFilterOn)
        End If
        Params.RowsCountChange(oSender, True, True, True)
        ' Scrolling back to ListTopRow happens only with no filter active and when that row is
        ' still visible.
        If Not (bParamFilterOn And bMaskParamFilterOn) AndAlso Not bFilterActive Then
            If oSender.Rows(ListTopRow).Visible Then oSender.TopRow = ListTopRow
        End If
    End Sub

    Private Sub _sevList_0_OwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs) Handles _sevList_0.OwnerDrawCell
        Dim oSender As C1FlexGrid = sender
        Params.OwnerDrawInGrid(Me, oSender, e)
    End Sub
#End Region

End Class
