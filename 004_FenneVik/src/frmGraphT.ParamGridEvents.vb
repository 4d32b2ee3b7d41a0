' Routes mouse and keyboard input for the form's graph crosshair and its two parameter grids. The
' crosshair lines are picture boxes over the graph, so their mouse moves and releases are
' converted to coordinates on the graph or zoom view and passed to that surface's handlers.
' FlxParams keeps the parameter number in column 1 and FlxParams2 keeps it in column 0. A typed or
' stepped number is limited to 0..lAktMaxNumber and handed over through lNewNumber, wNewIndex and
' bParamSearchDir to NewGraphNumber or NewIndicateNumber. The bTab and bFlxGrdOut flags and each
' grid's HighLight setting pass state between focus, edit, context-menu and key handlers. Mouse
' moves on the graph either draw the zoom rectangle or move the crosshair lines.
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports System.Drawing.Drawing2D

Partial Friend Class frmGraphT
	Inherits HwParameters.BasicForm

#Region "Parameterliste"

#End Region

#Region "Cursor"
	'Picture Line

	Private Sub picHair_MouseMove(sender As Object, e As MouseEventArgs) Handles picHorizontalHair.MouseMove, picVerticalHair.MouseMove
		' The hair lines lie over the drawing surface, so e.X/e.Y are relative to the line itself
		' and must be turned into coordinates of picGraph2 or, while the zoom view is active,
		' picZoom.
		Dim picHair As PictureBox = CType(sender, PictureBox)
		Dim i, j As Integer

		If picHair Is picHorizontalHair Then
			' IIf gives -5 in zoom mode, so 5 is added, e.g. e.X 30 becomes 35. For the horizontal
			' line, y is the line's Top minus the surface's Top plus e.Y, e.g. Top 120, surface
			' Top 20, e.Y 1 gives 101.
			i = e.X - IIf(Not bPicZoomActive, 0, -5)
			j = picHorizontalHair.Top - IIf(Not bPicZoomActive, picGraph2.Top, picZoom.Top) + e.Y

		Else
			' For the vertical line, x is the line's Left minus the surface Left plus e.X, with
			' the zoom view's Left taken 5 pixels further left.
			i = picVerticalHair.Left - IIf(Not bPicZoomActive, picGraph2.Left, picZoom.Left - 5) + e.X
			j = e.Y - IIf(Not bPicZoomActive, 0, -5)
		End If

		' A new event with the translated point carries over button, clicks and delta, so moving
		' over a hair line acts like moving over the surface beneath.
		If Not bPicZoomActive Then
			picGraph2_MouseMove(picGraph2, New MouseEventArgs(e.Button, e.Clicks, i, j, e.Delta))
		Else
			picZoom_MouseMove(picZoom, New MouseEventArgs(e.Button, e.Clicks, i, j, e.Delta))
		End If

	End Sub

	''' <summary>
	''' Same translation as picHair_MouseMove, so a release over a hair line ends a drag or zoom on
	''' the surface beneath.
	''' </summary>
	Private Sub picHair_MouseUp(sender As Object, e As MouseEventArgs) Handles picHorizontalHair.MouseUp, picVerticalHair.MouseUp
		Dim picHair As PictureBox = CType(sender, PictureBox)
		Dim i, j As Integer

		If picHair Is picHorizontalHair Then
			i = e.X - IIf(Not bPicZoomActive, 0, -5)
			j = picHorizontalHair.Top - IIf(Not bPicZoomActive, picGraph2.Top, picZoom.Top) + e.Y

		Else
			i = picVerticalHair.Left - IIf(Not bPicZoomActive, picGraph2.Left, picZoom.Left - 5) + e.X
			j = e.Y - IIf(Not bPicZoomActive, 0, -5)
		End If

		If Not bPicZoomActive Then
			picGraph2_MouseUp(picGraph2, New MouseEventArgs(e.Button, e.Clicks, i, j, e.Delta))
		Else
			picZoom_MouseUp(picZoom, New MouseEventArgs(e.Button, e.Clicks, i, j, e.Delta))
		End If

	End Sub

	''' <summary>
	''' Blanks every curve slot 0..wMaxGraph-1 and lets CheckCurveOpt update each one, then redraws
	''' the saved picture, and the zoom view if it is open.
	''' </summary>
	Private Sub mnuHideAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHideAll.Click
		Dim nGraphIndex As Integer

		For nGraphIndex = 0 To wMaxGraph - 1
			sGraph(nGraphIndex).bCurveBlank = True
			bGraphInit = True
			CheckCurveOpt(CShort(nGraphIndex))
		Next

		' Repainting the Y scale and saved graphic happens only while no recording is running
		' (bGrafikStart False).
		If Not bGrafikStart Then
			picScalaY.Refresh()
			PaintSavedGrafik()
		End If

		' The zoom view is built again from the blanked curves, and its crosshair is set up again
		' afterwards.
		If bPicZoomActive Then
			Zoom()
			CrosshairInit()
		End If
	End Sub

#End Region

#Region "flex parameters"

	''' <summary>
	''' Edit keys for the indicator list (FlxParams2): the number sits in column 0, and grid row n
	''' maps to sGraphNo(n - 1).
	''' </summary>
	Private Sub FlxParams2_KeyDownEdit(sender As Object, e As KeyEditEventArgs) Handles FlxParams2.KeyDownEdit
		Dim flex As C1FlexGrid = DirectCast(sender, C1FlexGrid)
		Dim ctrl As Control = flex.Editor
		Dim nIndex As Short

		Dim lNumber As Integer
		nIndex = CShort(flex.Row)

		Dim tb As TextBox = DirectCast(ctrl, TextBox)

		' With no open editor the cast yields Nothing and nothing is handled.
		If tb Is Nothing Then Exit Sub
		' let control handle if we're up against a textbox border

		If (e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right) Then
			' Left/Right inside a non-empty, not fully selected text: the caret is first nudged
			' off the edge so the textbox uses up the key, e.g. with the caret at 3 in "123",
			' Right moves it to 2 and the textbox moves it back to 3. Empty or fully selected text
			' falls through to the Tab/Left/Right case below.
			If Not (tb.SelectionLength = tb.Text.Length And tb.Text.Length > 0) Then
				If tb.Text.Length <> 0 Then
					If (e.KeyCode = Keys.Right) And TypeOf ctrl Is TextBox Then
						If (Not tb.SelectionStart < tb.TextLength) Then tb.SelectionStart -= 1
					End If
					If (e.KeyCode = Keys.Left) And TypeOf ctrl Is TextBox And tb.SelectionLength = 0 Then
						If (Not tb.SelectionStart > 0) Then tb.SelectionStart += 1
					End If

					Exit Sub ' do not handle -let control handle
				End If
			End If
		End If

		' Only the number column is processed here.
		If e.Col <> 0 Then Exit Sub
		Select Case e.KeyCode

			Case Keys.Escape
				e.Handled = True

			Case Keys.Enter 'Enter
				' If the whole text is selected, the first Enter only removes the selection and
				' puts the caret at the end. A later Enter with unselected text commits. The Enter
				' replayed from ValidateEdit takes this path too.
				If (tb.SelectionLength = tb.Text.Length And tb.Text.Length > 0) Then
					tb.SelectionStart = tb.Text.Length 'keine Auswahl
					tb.SelectionLength = 0
					e.Handled = True
					Exit Select

				End If

				' Text that CInt cannot convert keeps the row's current number. A result of 0
				' empties the box, and any other value is selected again.
				If tb.Text = "" Then '(XXXX/0) = Eingabe wird gelöscht
					lNumber = 0
				Else
					Try

						lNumber = CInt(tb.Text)

					Catch ex As Exception
						lNumber = sGraphNo(nIndex - 1).lNumber
					End Try

					If lNumber = 0 Then
						tb.Text = ""
					Else
						tb.SelectAll()
					End If
				End If
				' The search direction defaults to upward and turns downward only when the value
				' is limited to the maximum, e.g. with lAktMaxNumber 500, typing 900 gives 500 and
				' bParamSearchDir False.
				bParamSearchDir = True
				If lNumber > lAktMaxNumber Then
					lNumber = lAktMaxNumber
					bParamSearchDir = False
				End If
				If lNumber < 0 Then lNumber = 0
				' NewIndicateNumber is called only for a real change, with the new value and row
				' left in lNewNumber and wNewIndex.
				If lNumber <> sGraphNo(nIndex - 1).lNumber Then
					lNewNumber = lNumber
					wNewIndex = nIndex
					NewIndicateNumber(True)
				End If

			' Shift+Up prepares current + 1, capped at lAktMaxNumber. It does not call
			' NewIndicateNumber here and only raises bNewNumber2.
			Case Keys.Up  'Pfeil Up
				If e.Shift Then
					lNewNumber = sGraphNo(CInt(nIndex - 1)).lNumber + 1
					wNewIndex = nIndex
					If lNewNumber > lAktMaxNumber Then lNewNumber = lAktMaxNumber
					bParamSearchDir = True
					bNewNumber2 = True 'von FlxParams2_ValidateEdit
				Else
					' A plain Up on row 1 wraps to the last row, wMaxGraph. Data rows are
					' 1..wMaxGraph, with row 0 as the header.
					If nIndex = 1 Then
						FlxParams2.Row = wMaxGraph
						e.Handled = True
					End If
				End If

			' Shift+Down prepares current - 1, floored at 0, with a downward search direction.
			Case Keys.Down 'Pfeil down
				If e.Shift Then
					lNewNumber = sGraphNo(CInt(nIndex - 1)).lNumber - 1
					wNewIndex = nIndex
					If lNewNumber < 0 Then lNewNumber = 0
					bParamSearchDir = False
					bNewNumber2 = True
				Else
					If nIndex = wMaxGraph Then
						FlxParams2.Row = 1
						e.Handled = True
					End If
				End If

			' Tab, Right and the fall-through Left/Right open the editor on the next or previous
			' row's number cell. Shift or Left goes up. On the first or last row the key is left
			' unhandled. bTab stays True during StartEditing, so the AfterEdit and GotFocus
			' handlers leave the highlight off meanwhile.
			Case Keys.Tab, Keys.Left, Keys.Right
				bTab = True
				If e.Shift Or e.KeyCode = Keys.Left Then
					If FlxParams2.Row > 1 Then
						FlxParams2.StartEditing(CInt(flex.Row - 1), 0)
						e.Handled = True
					End If
				Else
					If FlxParams2.Row < wMaxGraph Then
						FlxParams2.StartEditing(CInt(FlxParams2.Row + 1), 0)
						e.Handled = True
					End If
				End If
				bTab = False

		End Select
	End Sub

	''' <summary>
	''' Leaving the editor replays an Enter, so a number left in the box is committed just as if
	''' Enter had been pressed.
	''' </summary>
	Private Sub FlxParams2_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles FlxParams2.ValidateEdit
		FlxParams2_KeyDownEdit(FlxParams2, New KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Enter)))
	End Sub

	''' <summary>
	''' After an edit, scrolling follows the edited row. The highlight returns only when the grid
	''' still has focus and no Tab move is in progress. bFlxGrdOut is set here and cleared again on
	''' LostFocus.
	''' </summary>
	Private Sub FlxPrms_AfterEdit(sender As Object, e As RowColEventArgs) Handles FlxParams.AfterEdit, FlxParams2.AfterEdit
		Dim flx As C1FlexGrid = DirectCast(sender, C1FlexGrid)
		flx.RowSel = e.Row  'RowSel -> wohin gescrollt wird

		If flx.Focused And Not bTab Then
			flx.HighLight = HighLightEnum.Always
		Else
			flx.HighLight = HighLightEnum.Never
		End If
		bFlxGrdOut = True
	End Sub

	''' <summary>
	''' bTab suppresses the highlight while focus arrives through a Tab/arrow move between cells.
	''' </summary>
	Private Sub FlxPrms_GotFocus(sender As Object, e As EventArgs) Handles FlxParams.GotFocus, FlxParams2.GotFocus
		Dim flx As C1FlexGrid = DirectCast(sender, C1FlexGrid)
		' show highlight
		If Not bTab Then flx.HighLight = HighLightEnum.Always
	End Sub

	''' <summary>
	''' Filters typed characters in the curve grid's value columns (column 2 and up) through
	''' GetKeyParValue or GetKeyParRecValue. A return of 0 rejects the key.
	''' </summary>
	Private Sub FlxParams_KeyPressEdit(sender As Object, e As KeyPressEditEventArgs) Handles FlxParams.KeyPressEdit
		Dim flex As C1FlexGrid = DirectCast(sender, C1FlexGrid)
		Dim nCol As Integer = e.Col
		Dim nRow As Integer = e.Row
		Dim ctrl As Control = flex.Editor
		Dim nIndex As Short

		nIndex = CShort(flex.Row)

		Dim tb As TextBox = DirectCast(ctrl, TextBox)

		' While recorder data is shown, the number column (1) accepts no typed characters at all.
		If nCol = 1 And bRecorderDataShow Then e.Handled = True

		If nCol <= 1 Then Exit Sub 'wenn Col=1 => Number

		'verstecken Editmodus
		If bRecorderDataShow Then
			' In recorder mode the zero-based curve row is passed along with the character code,
			' the text and the selection.
			If GetKeyParRecValue(Asc(e.KeyChar), tb.Text, CShort(tb.SelectionStart), CShort(tb.SelectionLength), CShort(nIndex - 1)) = 0 Then
				e.Handled = True
				Exit Sub
			End If
		Else
			' Otherwise the parameter number read with Val from column 1 of the same row
			' identifies which value is being typed.
			If GetKeyParValue(Asc(e.KeyChar), tb.Text, CShort(tb.SelectionStart), CShort(tb.SelectionLength), CInt(Val(flex.Item(nRow, 1)))) = 0 Then
				e.Handled = True
				Exit Sub
			End If
		End If

	End Sub

	''' <summary>
	''' The grid has lost the focus. Revert the highlight.
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub FlxPrms_LostFocus(sender As Object, e As EventArgs) Handles FlxParams.LostFocus, FlxParams2.LostFocus
		' Besides removing the highlight, the current row is reset to 1 and bFlxGrdOut is cleared,
		' undoing what AfterEdit set.
		Dim flx As C1FlexGrid = DirectCast(sender, C1FlexGrid)

		'Revert highlight
		flx.Row = 1
		flx.HighLight = HighLightEnum.Never
		bFlxGrdOut = False

	End Sub

	''' <summary>
	''' Bei jedem rechten Mausklick wird das Menü geöffnet
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub FlxParams_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FlxParams.MouseDown

		' The hit test gives row and column under the mouse. Row 0 is the header and is excluded
		' below.
		Dim flx As C1FlexGrid = DirectCast(sender, C1FlexGrid)
		Dim nSelectedCol As Integer = flx.HitTest(e.X, e.Y).Column
		Dim nSelectedRow As Integer = CInt(flx.HitTest(e.X, e.Y).Row)
		Dim bSelectionCheck As Boolean

		' A left click always drops any existing row selection first.
		If e.Button = Windows.Forms.MouseButtons.Left Then
			For Each r As Row In flx.Rows.Selected
				r.Selected = False
			Next
		End If

		' In column 0, a left click on a cell that carries an image opens the curve menu for the
		' zero-based curve index, aligned with column 1's left edge. The hover style "New" is
		' removed first.
		If nSelectedCol = 0 And (nSelectedRow > 0) Then
			'Curvestifte anzeigen

			'call Fälle
			' 1. sichtbar + rechte Maustaste
			' 2. unsichtbar + rechte Maustaste

			If (e.Button = Windows.Forms.MouseButtons.Left) And (flx.GetCellImage(nSelectedRow, nSelectedCol) IsNot Nothing) Then
				If FlxParams.Styles.Item("New") IsNot Nothing Then
					FlxParams.Styles.Remove("New")
				End If
				MakeListCurveMenu(nSelectedRow - 1)
				ContextMenuCurve.Show(FlxParams, CInt(flx.Cols.Item(1).Left), CInt(e.Y))
			End If

		ElseIf (nSelectedCol > 0) And (nSelectedRow > 0) Then
			If e.Button = Windows.Forms.MouseButtons.Right Then
				If Not flx.Focused Then flx.Focus()
				SelectRows(flx, True)
				For Each r As Row In flx.Rows.Selected
					If r.Index = flx.HitTest(e.X, e.Y).Row Then
						flx.Row = flx.HitTest(e.X, e.Y).Row
						bSelectionCheck = True
					End If
				Next

				If bSelectionCheck = False Then
					For Each r As Row In flx.Rows.Selected
						r.Selected = False
					Next
					flx.Row = flx.HitTest(e.X, e.Y).Row
				End If

				If flx.HighLight = HighLightEnum.Always Then
					SelectRows(flx, True)
					MakeContextMenuList(flx)
					cmGrid.Show(flx, New System.Drawing.Point(e.X, e.Y))
				End If
			End If
		End If

		' A left click opens the editor when the cell's user data is true or its column is
		' editable. An empty ContextMenu then replaces the textbox's own context menu.
		If e.Button = Windows.Forms.MouseButtons.Left And (nSelectedRow > 0) Then

			If flx.GetUserData(nSelectedRow, nSelectedCol) Or flx.Cols(nSelectedCol).AllowEditing Then
				flx.StartEditing(nSelectedRow, nSelectedCol)
			End If

			If flx.Editor IsNot Nothing Then flx.Editor.ContextMenu = New ContextMenu
		End If

	End Sub

	''' <summary>
	''' The highlight is hidden while a cell is being edited; AfterEdit and GotFocus bring it back.
	''' </summary>
	Private Sub FlxParams_StartEdit(sender As Object, e As RowColEventArgs) Handles FlxParams.StartEdit, FlxParams2.StartEdit
		Dim flx As C1FlexGrid = DirectCast(sender, C1FlexGrid)

		flx.HighLight = HighLightEnum.Never
	End Sub

	''' <summary>
	''' Always handle value change,
	''' even after editor is hidden
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	''' <remarks></remarks>
	Private Sub FlxParams_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles FlxParams.ValidateEdit
		Dim flx As C1FlexGrid = DirectCast(sender, C1FlexGrid)

		' The Enter is replayed with the validated cell's column, so FlxParams_KeyDownEdit commits
		' only for the number column (1).
		FlxParams_KeyDownEdit(FlxParams, New KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Enter)))
	End Sub

	''' <summary>
	''' Hovering over a column-0 data cell shades it with ControlDark through one shared style named
	''' "New", created on first use.
	''' </summary>
	Private Sub FlxParams_MouseEnterCell(sender As Object, e As RowColEventArgs) Handles FlxParams.MouseEnterCell
		If (e.Col = 0 And e.Row > 0) Then
			If FlxParams.Styles.Item("New") Is Nothing Then
				FlxParams.Styles.Add("New")
			End If
			Dim csNew As CellStyle = FlxParams.Styles.Item("New")
			csNew.BackColor = SystemColors.ControlDark
			FlxParams.SetCellStyle(e.Row, 0, csNew)
		End If
	End Sub

	''' <summary>
	''' The shared "New" style is removed when the mouse leaves column 0; opening the curve menu
	''' removes it as well.
	''' </summary>
	Private Sub FlxParams_MouseLeaveCell(sender As Object, e As RowColEventArgs) Handles FlxParams.MouseLeaveCell
		If (e.Col = 0 And e.Row > 0) Then
			If FlxParams.Styles.Item("New") IsNot Nothing Then
				FlxParams.Styles.Remove("New")
			End If
		End If
	End Sub

	'XXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXXX
	'space bar = 32
	'Backspace = 8
	'Tab siehe Abfrage curChar] => Rückwärts/Vorwärts durch Grid bewegen
	'Delete = lösche Inhalte vom H.Graph, etc...
	'A-Zéíúá*+'#<-.µ
	'1...9
	Private Sub FlxPrms_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FlxParams.KeyDown, FlxParams2.KeyDown
		' Grid-level keys shared by both grids, used when no cell editor is open.
		Dim flx As C1FlexGrid = DirectCast(sender, C1FlexGrid)
		Dim nColumn As Integer = 0

		Select Case e.KeyCode
			Case Keys.Left, Keys.Right 'Pfeiltasten left/right
				' In the indicator list, Left/Right are swallowed so the cursor stays in the
				' number column.
				If flx.Name = "FlxParams2" Then
					e.Handled = True
				End If

			' Enter clears the selection and opens the current cell if its user data is true, else
			' moves to the "Number" column. In DB-load mode only column 3 can be opened, and only
			' when its user data is true.
			Case Keys.Enter 'Enter
				For Each r As Row In flx.Rows.Selected
					r.Selected = False
				Next
				If Not bLoadFromDB Then
					If CBool(flx.CursorCell.UserData) Then
						flx.StartEditing(flx.Row, flx.Col)
					Else
						flx.Col = flx.Cols("Number").Index
					End If
				Else
					If CBool(flx.GetUserData(flx.Row, 3)) Then
						flx.StartEditing(flx.Row, 3)
					End If
				End If
				If flx.Editor IsNot Nothing Then flx.Editor.ContextMenu = New ContextMenu
				e.Handled = True

			' Up on the first row and Down on the last row (wMaxGraph) wrap around, as in the
			' editor handlers.
			Case Keys.Up
				If flx.Row = 1 Then
					flx.Row = wMaxGraph
					e.Handled = True
				End If

			Case Keys.Down
				If flx.Row = wMaxGraph Then
					flx.Row = 1
					e.Handled = True
				End If

			' The menu key opens the grid menu centred on the current cell, but only while the
			' highlight shows a selection.
			Case Keys.Apps
				If flx.HighLight = HighLightEnum.Always Then ' something selected
					SelectRows(flx, True)
					MakeContextMenuList(flx)
					cmGrid.Show(flx, New System.Drawing.Point(CInt(flx.Cols(flx.Col).Left + (flx.Cols(flx.Col).Width / 2)), CInt(flx.Rows(flx.Row).Top + (flx.Rows(flx.Row).Height / 2))))
				End If


			Case Keys.C And CBool(e.Modifiers And Keys.Control)
				If flx.HighLight = HighLightEnum.Always Then ' something selected
					SelectRows(flx, True)
					CopyToClipboard(flx)
				End If

			' Delete opens the number cell (column 1 in FlxParams, 0 in FlxParams2), empties it
			' and replays Enter through the matching KeyDownEdit. That handler reads empty text as
			' 0 and clears the entry. Not available while loading from DB.
			Case Keys.Delete
				If Not bLoadFromDB Then
					'Löschen bei allen GrididIndizes
					nColumn = CInt(IIf(flx.Name = "FlxParams2", 0, 1))
					If flx.GetData(flx.Row, nColumn) IsNot Nothing Then
						flx.StartEditing(flx.Row, nColumn)
						flx.Editor.Text = "" 'Enter schon aufgerufen worden
						If nColumn = 1 Then
							FlxParams_KeyDownEdit(flx, New KeyEditEventArgs(flx.Row, 1, New KeyEventArgs(Keys.Enter)))
						Else
							FlxParams2_KeyDownEdit(flx, New KeyEditEventArgs(flx.Row, 0, New KeyEventArgs(Keys.Enter)))
						End If
					End If
				End If

			Case Else
				e.Handled = False
		End Select

	End Sub

	''' <summary>
	''' Right click uses the same selection and menu logic as FlxParams_MouseDown. A left click
	''' opens the editor only in the curve index column 0. Left clicks elsewhere just move the
	''' cursor column back to 0.
	''' </summary>
	Private Sub FlxParams2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlxParams2.MouseDown

		Dim flx As C1FlexGrid = DirectCast(sender, C1FlexGrid)
		Dim nSelectedCol As Integer = flx.HitTest(e.X, e.Y).Column
		Dim nSelectedRow As Integer = CInt(flx.HitTest(e.X, e.Y).Row)
		Dim bSelectionCheck As Boolean

		If e.Button = Windows.Forms.MouseButtons.Left Then
			For Each r As Row In flx.Rows.Selected
				r.Selected = False
			Next
		End If

		If e.Button = Windows.Forms.MouseButtons.Right Then
			If Not flx.Focused Then flx.Focus()
			SelectRows(flx, True)
			For Each r As Row In flx.Rows.Selected
				If r.Index = flx.HitTest(e.X, e.Y).Row Then
					flx.Row = flx.HitTest(e.X, e.Y).Row
					bSelectionCheck = True
				End If
			Next

			If bSelectionCheck = False Then
				For Each r As Row In flx.Rows.Selected
					r.Selected = False
				Next
				flx.Row = flx.HitTest(e.X, e.Y).Row
			End If

			If flx.HighLight = HighLightEnum.Always Then
				SelectRows(flx, True)
				MakeContextMenuList(flx)
				cmGrid.Show(flx, New System.Drawing.Point(e.X, e.Y))
			End If
		End If

		If (nSelectedRow > 0) And (e.Button = Windows.Forms.MouseButtons.Left) Then
			If nSelectedCol = 0 Then 'Curveindex
				If flx.GetUserData(nSelectedRow, nSelectedCol) Or flx.Cols(nSelectedCol).AllowEditing Then
					flx.StartEditing(nSelectedRow, nSelectedCol)
				End If
				If flx.Editor IsNot Nothing Then flx.Editor.ContextMenu = New ContextMenu
			Else
				flx.Col = 0
			End If
		End If

	End Sub


#End Region

#Region "globale Verendung"

#End Region

#Region "Parameterverwendung"

#End Region



#Region "Handlers: parameter number entry, time base, mouse on the graph and zoom view"
	''' <summary>
	''' Number column (1) of the curve list: as FlxParams2_KeyDownEdit does for the indicator list,
	''' Enter takes the typed parameter number for the row's curve (empty = 0 clears it), Shift+Up/
	''' Down step it; the change goes through NewGraphNumber. Left/Right stay inside the text.
	''' </summary>
	Private Sub FlxParams_KeyDownEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs) Handles FlxParams.KeyDownEdit
		Dim flex As C1FlexGrid = DirectCast(sender, C1FlexGrid)
		Dim tb As TextBox = TryCast(flex.Editor, TextBox)
		Dim nIndex As Short = CShort(flex.Row)
		Dim lNumber As Integer

		' tb is Nothing when no TextBox editor is open, and row 0 is the header; both end here.
		If tb Is Nothing Or nIndex < 1 Then Exit Sub
		If (e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right) Then
			' Unlike the indicator list, Left/Right here just return without moving the caret,
			' unless the text is empty or fully selected.
			If Not (tb.SelectionLength = tb.Text.Length And tb.Text.Length > 0) And tb.Text.Length <> 0 Then Exit Sub
		End If
		If e.Col <> 1 Then Exit Sub
		Select Case e.KeyCode
			Case Keys.Escape
				' Escape restores the stored number (empty when 0) and selects it, dropping what
				' was typed.
				tb.Text = If(sGraph(nIndex - 1).lNumber > 0, CStr(sGraph(nIndex - 1).lNumber), "")
				tb.SelectAll()
				e.Handled = True
			Case Keys.Enter
				If (tb.SelectionLength = tb.Text.Length And tb.Text.Length > 0) Then
					tb.SelectionStart = tb.Text.Length
					tb.SelectionLength = 0
					e.Handled = True
					Exit Select
				End If
				' Empty text means 0. IsNumeric text goes through Val, and other text keeps the
				' current number, so nothing changes.
				If tb.Text = "" Then
					lNumber = 0
				ElseIf IsNumeric(tb.Text) Then
					lNumber = CInt(Val(tb.Text))
				Else
					lNumber = sGraph(nIndex - 1).lNumber
				End If
				' Same limits and direction rule as in the indicator list: values above
				' lAktMaxNumber become the maximum and search downward; negative values become 0.
				bParamSearchDir = True
				If lNumber > lAktMaxNumber Then
					lNumber = lAktMaxNumber
					bParamSearchDir = False
				End If
				If lNumber < 0 Then lNumber = 0
				If lNumber <> sGraph(nIndex - 1).lNumber Then
					lNewNumber = lNumber
					wNewIndex = nIndex
					NewGraphNumber(True)
				End If
			Case Keys.Up, Keys.Down
				If e.Shift Then
					' Shift+Up/Down steps by one within 0..lAktMaxNumber and calls NewGraphNumber
					' even when the result equals the current number, e.g. 0 with Shift+Down gives
					' 0 again.
					lNewNumber = sGraph(nIndex - 1).lNumber + If(e.KeyCode = Keys.Up, 1, -1)
					If lNewNumber > lAktMaxNumber Then lNewNumber = lAktMaxNumber
					If lNewNumber < 0 Then lNewNumber = 0
					bParamSearchDir = (e.KeyCode = Keys.Up)
					wNewIndex = nIndex
					NewGraphNumber(True)
					e.Handled = True
				End If
		End Select
	End Sub

	''' <summary>
	''' Left button held after a press on the graph: draws the zoom rectangle in the graph's aspect
	''' ratio, as picZoom_MouseMove does in the zoom view; a right button moved away from its press
	''' point turns to relative measurement; otherwise the crosshair follows the mouse.
	''' </summary>
	Private Sub GraphAreaMouseMove(ByVal oArea As Control, ByVal eventArgs As System.Windows.Forms.MouseEventArgs)
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		Dim m_X As Single

		Try
			' No effect while recording runs or the zoom view is shown; picZoom has its own move
			' handler.
			If bGrafikStart Or bPicZoomActive Then Return
			If eventArgs.Button = MouseButtons.Right Then
				' Any right-button movement away from the press point pClick switches to relative
				' measurement and cancels the popup menu for that release.
				If Not (pClick.X = CInt(X) And pClick.Y = CInt(Y)) Then
					bMessRelativ = True
					bShowPopUpMenu = False
				End If
			End If
			If eventArgs.Button = MouseButtons.Left And bZoom Then
				' The free corner is kept on the line through the capture point with slope
				' fGraphYmax/fGraphXmax. X is derived from Y and clamped, then Y from the clamped
				' X and clamped, then X again. Example: a 800x400 graph, capture (100,100), mouse
				' Y 200 gives X 300 and a 200x100 rectangle.
				m_X = CSng((Y - fCaptureMouseY) * fGraphXmax / fGraphYmax + fCaptureMouseX)
				If m_X < 0 Then m_X = 0
				If m_X > fGraphXmax - 1 Then m_X = CSng(fGraphXmax - 1)
				Y = CSng(fGraphYmax / fGraphXmax * (m_X - fCaptureMouseX) + fCaptureMouseY)
				If Y < 0 Then Y = 0
				If Y > fGraphYmax Then Y = CSng(fGraphYmax)
				m_X = CSng((Y - fCaptureMouseY) * fGraphXmax / fGraphYmax + fCaptureMouseX)
				' Taking the minimum of both corners lets the rectangle be dragged up or to the
				' left as well.
				oPbZoom.Location = New Point(CInt(Math.Min(m_X, fCaptureMouseX)), CInt(Math.Min(Y, fCaptureMouseY)))
				oPbZoom.Height = CInt(Math.Abs(Y - fCaptureMouseY))
				oPbZoom.Width = CInt(Math.Abs(m_X - fCaptureMouseX))
				oPbZoom.Visible = True
				fMouseOldX = m_X
				fMouseOldY = Y
			Else
				' The crosshair is kept inside 0..fGraphXmax-1 and 0..fGraphYmax. The area's
				' Left/Top are added because the hair lines are placed in form coordinates.
				If X > fGraphXmax - 1 Then X = CSng(fGraphXmax - 1)
				If X < 0 Then X = 0
				If Y > fGraphYmax Then Y = CSng(fGraphYmax)
				If Y < 0 Then Y = 0
				picVerticalHair.Left = CInt(oArea.Left + X)
				picHorizontalHair.Top = CInt(oArea.Top + Y)
				oArea.Refresh()
				fMouseOldX = X
				fMouseOldY = Y
				If Not bGrafikStart Then picScalaY.Refresh()
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Release in the zoom view: the right button ends the crosshair track and opens the graph menu
	''' unless it was dragged; the left button ends moving the zoom or, for a rectangle larger than
	''' 10 pixels, zooms into it as a release on the graph does.
	''' </summary>
	Private Sub picZoom_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picZoom.MouseUp
		Try
			Dim X As Single = eventArgs.X
			Dim Y As Single = eventArgs.Y

			If eventArgs.Button = MouseButtons.Right Then
				CrossHairTrackOnoff(False)
				' The graph menu opens only if the press was not dragged and lAktSavePos is not
				' -1; otherwise the crosshair is turned back on.
				If bShowPopUpMenu And lAktSavePos <> -1 Then
					PopUpGraph.Show(picZoom, CInt(X), CInt(Y))
				Else
					CrosshairOnOff(True)
				End If
				bZoomMessRelativ = False
			End If

			If eventArgs.Button = MouseButtons.Left Then
				If bZoomMove Then
					bZoomMove = False
					bZoomBeforeMove = False
				End If
				If bZoom Then
					bZoom = False
					oPbZoom.Visible = False
					' The rectangle's corners go into sZoomBorder at the current zoom level, e.g.
					' location (50,30) with size 200x100 gives x1 50, y1 30, x2 250, y2 130. A
					' rectangle of 10 pixels or less in either side only brings the crosshair
					' back.
					If oPbZoom.Width > 10 And oPbZoom.Height > 10 Then
						sZoomBorder(wAktZoomLevel).X1 = oPbZoom.Location.X
						sZoomBorder(wAktZoomLevel).y1 = oPbZoom.Location.Y
						sZoomBorder(wAktZoomLevel).x2 = oPbZoom.Location.X + oPbZoom.ClientRectangle.Width
						sZoomBorder(wAktZoomLevel).y2 = oPbZoom.Location.Y + oPbZoom.ClientRectangle.Height
						Zoom()
						CrosshairInit()
					Else
						CrosshairOnOff(True)
					End If
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Private Sub picGraph2_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picGraph2.MouseMove
		' Graph moves are handled by GraphAreaMouseMove, with picGraph2 as the area.
		GraphAreaMouseMove(picGraph2, eventArgs)
	End Sub

	''' <summary>
	''' Digits only; Enter (and leaving the box) takes the time base in seconds (1 to 32000, as the
	''' stored value is checked), sets its time per pixel and grid as a resize does and draws the
	''' graph again.
	''' </summary>
	Private Sub txtTimeBase_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTimeBase.KeyPress
		' The rest runs only when NumericKeyPress returns True.
		If Not NumericKeyPress(txtTimeBase, eventArgs, False, False) Then Exit Sub
		Dim lValue As Integer = wTimeBase
		' Text is limited to 1..32000, e.g. "50000" gives 32000 and "0" gives 1. Non-numeric text
		' keeps the current value.
		If IsNumeric(txtTimeBase.Text) Then lValue = CInt(Math.Max(1, Math.Min(32000, Val(txtTimeBase.Text))))
		If lValue <> wTimeBase Then
			' The previous time base is kept in wTimeBaseOld before ResizeGraph recalculates with
			' the new one.
			wTimeBaseOld = wTimeBase
			wTimeBase = CShort(lValue)
			ResizeGraph()
			PicGraphPaint()
		End If
		' The box always ends up showing the stored value, selected, so a limited or rejected
		' entry is corrected visibly.
		txtTimeBase.Text = CStr(wTimeBase)
		txtTimeBase.SelectAll()
	End Sub
#End Region

End Class
