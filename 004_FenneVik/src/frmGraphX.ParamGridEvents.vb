' Handles keyboard, mouse, focus and edit events for the two parameter grids FlxParams and
' FlxParams2, plus the curve menu items that hide, show, highlight and recolor plotted curves.
' Most grid handlers are shared: the sender is cast back to C1FlexGrid, and grid.Name selects
' per-grid behavior such as which column is edited. Delete and validation both commit through
' FlxParams_KeyDownEdit or FlxParams2_KeyDownEdit by simulating an Enter key. The grid's HighLight
' mode works as shared state: StartEdit and LostFocus turn it off, while AfterEdit and GotFocus
' turn it back on, and the context menu and Ctrl+C act only while it is Always. The curve menu
' handlers change sGraph entries, repaint, and rerun Zoom and CrosshairInit while zoom is active.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input.C1TextBoxBase
Imports System.Runtime.InteropServices.Marshal
Imports System.Text

Partial Friend Class frmGraphX
    Inherits HwParameters.BasicForm

    Private Sub FlxParams_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FlxParams.KeyDown, FlxParams2.KeyDown
        Dim grid As C1FlexGrid = CType(sender, C1FlexGrid)
        Dim col As Integer = 0
        Select Case e.KeyCode
            Case Keys.Left, Keys.Right
                ' Only FlxParams2 swallows horizontal arrows, so its cursor cannot move between
                ' columns by keyboard; FlxParams moves normally.
                If grid.Name = "FlxParams2" Then e.Handled = True
            Case Keys.Enter
                ' Clears the multi-row selection so that Enter acts on the cursor cell alone.
                For Each row As C1.Win.C1FlexGrid.Row In grid.Rows.Selected
                    row.Selected = False
                Next
                ' The cell's UserData is tested as an editable flag: when it is set, editing opens
                ' in place; otherwise the cursor jumps to the Number column.
                If grid.CursorCell.UserData Then
                    grid.StartEditing(grid.Row, grid.Col)
                Else
                    grid.Col = grid.Cols("Number").Index
                End If
                ' Giving the editor an empty ContextMenu replaces the text box's default menu, so
                ' a right-click inside the editor shows no items.
                If Not grid.Editor Is Nothing Then
                    grid.Editor.ContextMenu = New ContextMenu
                End If
            Case Keys.Up
                ' Up and Down wrap between row 1 and row wMaxGraph; e.Handled keeps the grid from
                ' also moving the cursor. With wMaxGraph = 8, Up on row 1 lands on row 8, and Down
                ' on row 8 lands on row 1.
                If grid.Row = 1 Then
                    grid.Row = wMaxGraph
                    e.Handled = True
                End If
            Case keys.Down
                If grid.Row = wMaxGraph Then
                    grid.Row = 1
                    e.Handled = True
                End If
            ' The Apps key opens the same menu as a right-click. There is no pointer position, so
            ' the menu is anchored at the center of the current cell.
            Case Keys.Apps
                If grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always Then
                    SelectRows(grid, True)
                    MakeContextMenuList(grid)
                    Me.cmGrid.Show(grid, New Point(grid.Cols(grid.Col).Left + grid.Cols(grid.Col).Width / 2, grid.Rows(grid.Row).Top + grid.Rows(grid.Row).Height / 2))
                End If
            ' With implicit conversion, e.Control True becomes -1, so Keys.C And e.Control gives
            ' Keys.C only while Ctrl is held and Keys.None otherwise; this case therefore matches
            ' Ctrl+C.
            Case Keys.C And e.Control
                If grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always Then
                    SelectRows(grid, True)
                    CopyToClipboard(grid)
                End If
            Case Keys.Delete
                ' The value column for deletion is 0 on FlxParams2 and 1 on FlxParams; an empty
                ' cell ends the handler without editing.
                col = IIf(grid.Name = "FlxParams2", 0, 1)
                If grid.GetData(grid.Row, col) Is Nothing Then Exit Sub
                ' Delete empties the editor text, then simulates Enter into the matching
                ' KeyDownEdit handler, so the empty value goes through the same commit path as
                ' typed input.
                grid.StartEditing(grid.Row, col)
                grid.Editor.Text = ""
                If col = 1 Then
                    FlxParams_KeyDownEdit(grid, New KeyEditEventArgs(grid.Row, 1, New KeyEventArgs((Keys.Enter))))
                Else
                    FlxParams2_KeyDownEdit(grid, New KeyEditEventArgs(grid.Row, 0, New KeyEventArgs((Keys.Enter))))
                End If
            Case Else
                ' Other keys keep the grid's default handling.
                e.Handled = False
        End Select
    End Sub


    ''' <summary>
    ''' Opens the Number column for editing when the cell's UserData is false. Enter uses the
    ''' opposite test, starting an in-place edit only when UserData is set.
    ''' </summary>
    Private Sub FlxParams_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxParams.MouseDoubleClick, FlxParams2.MouseDoubleClick
        Dim r As Integer
        Dim grid As C1FlexGrid
        Try
            grid = CType(sender, C1FlexGrid)
            r = grid.HitTest(e.X, e.Y).Row
            ' Hits on header row 0, or a negative row, stop here.
            If r < 1 Then Exit Sub
            If Not grid.GetUserData(r, grid.Cols("Number").Index) Then
                'spalte kann editiert werden
                grid.StartEditing(r, grid.Cols("Number").Index)
            End If
        Catch ex As Exception
            ' Any exception is reported in a message box rather than passed on.
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Filters characters typed into the FlxParams editor. While bRecorderDataShow is set, column 1
    ''' rejects every key. For columns beyond 1, the key code, current text, caret position and
    ''' selection length go to a checker, and a result of 0 sets e.Handled, which drops the
    ''' keystroke.
    ''' </summary>
    Private Sub FlxParams_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles FlxParams.KeyPressEdit
        Dim grid As C1FlexGrid
        Dim col As Integer
        Dim row As Integer
        Dim sEditor As Control
        Dim nCurveOptIndex As Short
        Dim sTextBox As TextBox

        grid = CType(sender, C1FlexGrid)
        col = e.Col
        row = e.Row
        sEditor = grid.Editor
        ' Grid rows start at 1 under the header, so index = row - 1. Data row 1 maps to curve
        ' index 0, the same offset as MakeListCurveMenu(row - 1) and Rows(CurveOptIndex + 1).
        nCurveOptIndex = grid.Row
        sTextBox = CType(sEditor, TextBox)
        If col = 1 And bRecorderDataShow Then e.Handled = True
        If col > 1 Then
            If bRecorderDataShow Then
                If GetKeyParRecValue(Asc(e.KeyChar), sTextBox.Text, sTextBox.SelectionStart, sTextBox.SelectionLength, nCurveOptIndex - 1) = 0 Then e.Handled = True
            Else
                ' Outside recorder mode, the parameter number is read from column 1 of the edited
                ' row through Val and CInt. For example, "12" gives 12 and an empty cell gives 0.
                If GetKeyParValue(Asc(e.KeyChar), sTextBox.Text, sTextBox.SelectionStart, sTextBox.SelectionLength, CInt(Val(grid(row, 1)))) = 0 Then e.Handled = True
            End If
        End If
    End Sub

    Private Sub FlxParams_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxParams.MouseDown
        Dim grid As C1FlexGrid
        Dim col, row As Integer
        Dim gFound As Boolean = False

        grid = CType(sender, C1FlexGrid)
        col = grid.HitTest(e.X, e.Y).Column
        row = grid.HitTest(e.X, e.Y).Row

        ' Any left click first drops the existing multi-row selection.
        If e.Button = MouseButtons.Left Then
            For Each r As C1.Win.C1FlexGrid.Row In grid.Rows.Selected
                r.Selected = False
            Next
        End If

        ' Column 0 holds a curve image. A left click there removes the hover style "new" set by
        ' MouseEnterCell, then shows the curve menu built for index row - 1, placed at column 1's
        ' left edge at the click height.
        If col = 0 And row > 0 Then
            If e.Button = MouseButtons.Left And grid.GetCellImage(row, col) IsNot Nothing Then
                If FlxParams.Styles("new") IsNot Nothing Then
                    FlxParams.Styles.Remove("new")
                End If
                Call MakeListCurveMenu(row - 1)
                ContextMenuCurve.Show(FlxParams, grid.Cols(1).Left, e.Y)
            End If
        ElseIf col > 0 And row > 0 Then
            ' On a right-click, an existing multi-selection is kept when the clicked row belongs
            ' to it. Otherwise the selection is cleared so that only the clicked row counts.
            ' cmGrid is then built and shown at the pointer, but only while highlighting is
            ' Always.
            If e.Button = MouseButtons.Right Then
                'rechte Maustaste, aktuelle Zelle reselektieren
                If grid.Focused = False Then grid.Focus()
                SelectRows(grid, True)
                For Each r As C1.Win.C1FlexGrid.Row In grid.Rows.Selected
                    If r.Index = grid.HitTest(e.X, e.Y).Row Then
                        'row war bereits selektiert
                        grid.Row = grid.HitTest(e.X, e.Y).Row
                        gFound = True
                    End If
                Next
                If gFound = False Then
                    'row war noch nicht selektiert,
                    'alle anderen deselektieren und nur diesen row selektieren
                    For Each r As C1.Win.C1FlexGrid.Row In grid.Rows.Selected
                        r.Selected = False
                    Next
                    grid.Row = grid.HitTest(e.X, e.Y).Row
                End If

                If grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always Then
                    SelectRows(grid, True)
                    MakeContextMenuList(grid)
                    Me.cmGrid.Show(grid, New Point(e.X, e.Y))
                End If
            End If
        End If

        ' A left click on a data row starts editing when the cell's UserData is set or its column
        ' allows editing. col >= 0 includes the image column.
        If e.Button = MouseButtons.Left And row > 0 And col >= 0 Then
            If grid.GetUserData(row, col) Or grid.Cols(col).AllowEditing Then grid.StartEditing(row, col)
            If Not grid.Editor Is Nothing Then
                grid.Editor.ContextMenu = New ContextMenu
            End If
        End If
    End Sub


    Private Sub MnuCurveBlank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCurveBlank.Click
        ' Toggles hiding of the current curve and keeps the check mark equal to sGraph's
        ' bCurveBlank. Only the un-hide branch sets bGraphInit.
        If MnuCurveBlank.Checked Then
            MnuCurveBlank.Checked = False
            sGraph(CurveOptIndex).bCurveBlank = False
            bGraphInit = True
        Else
            MnuCurveBlank.Checked = True
            sGraph(CurveOptIndex).bCurveBlank = True
        End If

        CheckCurveOpt(CurveOptIndex)
        picScalaY.Refresh()
        ' The saved graphic is redrawn only while bGrafikStart is False.
        If bGrafikStart = False Then PaintSavedGrafik()

        If bPicZoomActive Then
            Zoom()
            CrosshairInit()
        End If
    End Sub

    Private Sub mnuHideAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHideAll.Click
        Dim i As Integer

        ' Hides every curve from index 0 to wMaxGraph - 1, applying CheckCurveOpt to each. Unlike
        ' MnuShowAll, this does not set bGraphInit.
        For i = 0 To wMaxGraph - 1
            sGraph(i).bCurveBlank = True
            CheckCurveOpt(CType(i, Short))
        Next i
        If bGrafikStart = False Then
            picScalaY.Refresh()
            PaintSavedGrafik()
        End If
        If bPicZoomActive Then
            Zoom()
            CrosshairInit()
        End If
    End Sub

    Private Sub MnuShowAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuShowAll.Click
        Dim i As Short
        For i = 0 To wMaxGraph - 1
            sGraph(i).bCurveBlank = False
            CheckCurveOpt(i)
        Next i
        ' bGraphInit is set once after all curves are unhidden. CheckCurveOpt then runs again for
        ' CurveOptIndex after the repaint, so the current curve's options are applied last.
        bGraphInit = True
        If bGrafikStart = False Then
            picScalaY.Refresh()
            PaintSavedGrafik()
        End If
        CheckCurveOpt(CurveOptIndex)
        If bPicZoomActive Then
            Zoom()
            CrosshairInit()
        End If
    End Sub


    Private Sub mnuCurveHighLight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCurveHighLight.Click
        ' Mirrors the check mark into bCurveHighLight. Unlike the hide toggle, the Y scale is not
        ' refreshed.
        If mnuCurveHighLight.Checked Then
            mnuCurveHighLight.Checked = False
            sGraph(CurveOptIndex).bCurveHighLight = False
        Else
            mnuCurveHighLight.Checked = True
            sGraph(CurveOptIndex).bCurveHighLight = True
        End If
        If bGrafikStart = False Then PaintSavedGrafik()
        If bPicZoomActive Then
            Zoom()
            CrosshairInit()
        End If
    End Sub

    Private Sub MnuCurveColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCurveColor.Click
        'neue Farbe per Dialog wählen
        Application.DoEvents()
        ' DoEvents lets pending messages, such as the menu closing, run before ChangeCurveColor.
        ' The grid and graph are updated only when that call returns True.
        If ChangeCurveColor(CurveOptIndex) = True Then
            'Farbe im Parametergrid anpassen
            'hierzu muss ein neuer Cellstyle angelegt werden
            If FlxParams.Styles("new" & CurveOptIndex.ToString) Is Nothing Then
                FlxParams.Styles.Add("new" & CurveOptIndex.ToString)
            End If
            With FlxParams.Styles("new" & CurveOptIndex.ToString)
                .ForeColor = ColorFromOle(sGraph(CurveOptIndex).lColor)
                FlxParams.Rows(CurveOptIndex + 1).Style = FlxParams.Styles("new" & CurveOptIndex.ToString)
            End With

            Call PicGraphPaint()
            picGraph.Refresh()
            If bPicZoomActive Then
                Call Zoom()
                CrosshairInit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides and disables every item, then scans the numbered rows. rowMeas becomes True at the
    ''' first selected row. rowParams records that an unselected numbered row was seen before any
    ''' selected row. When only the header exists, every item stays hidden.
    ''' </summary>
    Private Sub MakeContextMenuList(ByRef sObj As C1FlexGrid)

        Dim i As Integer
        Dim rowMeas As Boolean = False
        Dim rowParams As Boolean = False

        Me.MenuItemCut.Enabled = False
        Me.MenuItemCopy.Enabled = False
        Me.MenuItemPaste.Enabled = False
        Me.MenuItemSelectAll.Enabled = False
        Me.MenuItemDel.Enabled = False
        Me.MenuItemCut.Visible = False
        Me.MenuItemCopy.Visible = False
        Me.MenuItemPaste.Visible = False
        Me.MenuItemSelectAll.Visible = False
        ToolStripSeparator1.Visible = False
        ToolStripSeparator2.Visible = False
        Me.MenuItemDel.Visible = False

        With sObj
            ' Starting at 1 skips header row 0.
            For i = 1 To .Rows.Count - 1
                If .Rows(i).Item("Number") IsNot Nothing Then
                    If .Rows(i).Selected Then
                        rowMeas = True
                        Exit For
                    Else
                        rowParams = True
                    End If
                End If
            Next i
        End With

        If sListBuffer <> "" Then
            ' And binds tighter than Or, so Paste is offered for FlxParams outside recorder mode,
            ' or for FlxParams2 in any mode, and only when sListBuffer is not empty.
            If sObj.Name = "FlxParams" And bRecorderDataShow = False Or sObj.Name = "FlxParams2" Then
                Me.MenuItemPaste.Visible = True
                Me.MenuItemPaste.Enabled = True
            End If
        End If


        If rowMeas Then
            'min.1 zeile selektiert
            Me.MenuItemCopy.Enabled = True
            Me.MenuItemSelectAll.Enabled = True
            ' With a selection, Paste is made visible but stays disabled unless the buffer check
            ' above enabled it.
            Me.MenuItemPaste.Visible = True
            ' Delete stays disabled only in recorder mode with the cursor on row 1.
            If bRecorderDataShow = False Or Not sObj.Row = 1 Then Me.MenuItemDel.Enabled = True
            Me.MenuItemCopy.Visible = True
            Me.MenuItemSelectAll.Visible = True
            Me.MenuItemDel.Visible = True
            ToolStripSeparator1.Visible = True
            ToolStripSeparator2.Visible = True
        Else
            If rowParams Then
                'keine zeile selektiert
                Me.MenuItemSelectAll.Visible = True
                Me.MenuItemSelectAll.Enabled = True
            Else
                'nur Header zeile
            End If
        End If


    End Sub


    ''' <summary>
    ''' Builds one line per selected row that has a Number value, with each field followed by a tab:
    ''' Number, Name padded to 20 characters, then Min and Max on FlxParams only, Value and Unit.
    ''' For example, "Speed" gets 15 spaces of padding. Longer names are not cut, because Math.Max
    ''' keeps the padding at zero or more.
    ''' </summary>
    Private Sub CopyToClipboard(ByVal oGrid As C1FlexGrid)
        Dim os As New StringBuilder
        Dim txt As String = ""
        Dim r As Integer

        For Each row As C1.Win.C1FlexGrid.Row In oGrid.Rows.Selected
            With row
                If oGrid(row.Index, "Number") IsNot Nothing Then
                    r = row.Index
                    txt = oGrid(row.Index, "Number") & vbTab
                    txt = txt & oGrid(row.Index, "Name") & Space(Math.Max(0, 20 - oGrid(row.Index, "Name").ToString.Length)) & vbTab

                    If oGrid.name = "FlxParams" Then
                        txt = txt & oGrid(row.Index, "Min") & vbTab
                        txt = txt & oGrid(row.Index, "Max") & vbTab
                    End If
                    txt = txt & oGrid(row.Index, "Value") & vbTab
                    txt = txt & oGrid(row.Index, "Unit") & vbTab

                    os.AppendLine(txt)
                End If
            End With
        Next row

        ' The clipboard is replaced only when at least one line was built. AppendLine adds a line
        ' break, so any row makes the length exceed 1.
        If os.Length > 1 Then
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(os.ToString)
            os = Nothing
        End If
    End Sub


    Private Sub FlxParams_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParams.StartEdit, FlxParams2.StartEdit
        Dim grid As C1FlexGrid
        grid = CType(sender, C1FlexGrid)
        ' Highlighting is off while an edit is open. Because the context menu and Ctrl+C require
        ' Always, both do nothing during editing until AfterEdit restores highlighting.
        grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
    End Sub

    Private Sub FlxParams_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles FlxParams.ValidateEdit
        Dim grid As C1FlexGrid
        grid = CType(sender, C1FlexGrid)
        ' Validation commits through the Enter path of FlxParams_KeyDownEdit, always passing
        ' FlxParams with the edited row and column.
        Call FlxParams_KeyDownEdit(FlxParams, New KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Enter)))
    End Sub

    Private Sub FlxPrms_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParams.AfterEdit, FlxParams2.AfterEdit
        Dim grid As C1FlexGrid
        grid = CType(sender, C1FlexGrid)
        ' Collapses any range selection to the edited row. Highlighting returns only when the grid
        ' has focus and bTab is False.
        grid.RowSel = e.Row
        If grid.Focused = True And bTab = False Then
            grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Else
            grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        End If
        ' bFlxGrdOut stays True until LostFocus clears it.
        bFlxGrdOut = True
    End Sub

    Private Sub FlxPrms_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxParams.GotFocus, FlxParams2.GotFocus
        Dim grid As C1FlexGrid
        grid = CType(sender, C1FlexGrid)
        ' bTab set suppresses highlighting on focus, as it does in AfterEdit.
        If bTab = False Then grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
    End Sub

    Private Sub FlxParams_MouseEnterCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParams.MouseEnterCell
        ' Hovering over column 0 on rows after 1 paints the cell with the shared style "new" in
        ' ControlDark. MouseLeaveCell and the column-0 click both remove that style.
        If e.Col = 0 And e.Row > 1 Then
            If FlxParams.Styles("new") Is Nothing Then
                FlxParams.Styles.Add("new")
            End If
            With FlxParams.Styles("new")
                .BackColor = System.Drawing.SystemColors.ControlDark
                FlxParams.SetCellStyle(e.Row, e.Col, FlxParams.Styles("new"))
            End With
        End If
    End Sub

    Private Sub FlxParams_MouseLeaveCell(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParams.MouseLeaveCell
        ' Counterpart of MouseEnterCell: removes the shared hover style when the pointer leaves an
        ' image cell.
        If e.Col = 0 And e.Row > 1 Then
            If Not FlxParams.Styles("new") Is Nothing Then
                FlxParams.Styles.Remove("new")
            End If
        End If
    End Sub

    Private Sub FlxPrms_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxParams.LostFocus, FlxParams2.LostFocus
        Dim grid As C1FlexGrid
        grid = CType(sender, C1FlexGrid)
        ' Losing focus turns highlighting off, moves the cursor back to row 1 and clears
        ' bFlxGrdOut.
        grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        grid.Row = 1
        bFlxGrdOut = False
    End Sub

    ''' <summary>
    ''' Uses the same right-click menu logic as FlxParams_MouseDown but has no image column. A left
    ''' click edits only column 0; a click elsewhere just moves the cursor to column 0.
    ''' </summary>
    Private Sub FlxParams2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxParams2.MouseDown
        Dim grid As C1FlexGrid
        Dim col, row As Integer
        Dim gFound As Boolean
        grid = CType(sender, C1FlexGrid)
        col = grid.HitTest(e.X, e.Y).Column
        row = grid.HitTest(e.X, e.Y).Row

        If e.Button = MouseButtons.Left Then
            'alle selektierten rows deselektieren
            For Each r As C1.Win.C1FlexGrid.Row In grid.Rows.Selected
                r.Selected = False
            Next
        End If
        If e.Button = MouseButtons.Right Then
            'rechte Maustaste, aktuelle Zelle reselektieren
            If grid.Focused = False Then grid.Focus()
            SelectRows(grid, True)
            For Each r As C1.Win.C1FlexGrid.Row In grid.Rows.Selected
                If r.Index = grid.HitTest(e.X, e.Y).Row Then
                    'row war bereits selektiert
                    grid.Row = grid.HitTest(e.X, e.Y).Row
                    gFound = True
                End If
            Next
            If gFound = False Then
                'row war noch nicht selektiert,
                'alle anderen deselektieren und nur diesen row selektieren
                For Each r As C1.Win.C1FlexGrid.Row In grid.Rows.Selected
                    r.Selected = False
                Next
                grid.Row = grid.HitTest(e.X, e.Y).Row
            End If

            If grid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always Then
                SelectRows(grid, True)
                MakeContextMenuList(grid)
                Me.cmGrid.Show(grid, New Point(e.X, e.Y))
            End If
        End If

        If row > 0 And e.Button = MouseButtons.Left Then
            If col = 0 Then
                grid.StartEditing(row, col)
                If Not grid.Editor Is Nothing Then
                    grid.Editor.ContextMenu = New ContextMenu
                End If
            Else
                grid.Col = 0
            End If
        End If


    End Sub

    Private Sub FlxParams2_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles FlxParams2.ValidateEdit
        ' Validation in FlxParams2 commits through the same simulated-Enter path as the Delete
        ' key.
        Call FlxParams2_KeyDownEdit(FlxParams2, New KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Enter)))
    End Sub

End Class
