' Edits parameter numbers in two C1FlexGrid lists: the curve list FlxParams and the indicator list
' FlxParams2. The grids' context menu, drag and drop, the window lock button, and mouse handling
' on the graph and its zoom view are handled here too. A row's number is changed by setting the
' shared fields lNewNumber, wNewIndex and bParamSearchDir first, then calling NewGraphNumber
' (curves) or NewIndicateNumber (indicators). The grid is told apart by its Name. The mouse
' handlers share zoom state: a press sets fCaptureMouseX/Y and bZoom, a move sizes the rubber-band
' box oPbZoom from them, and the release reads its bounds.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmGraphX
	Inherits HwParameters.BasicForm

	''' <summary>
	''' Clicking it runs LockWindow, which also sets its caption.
	''' </summary>
	Public WithEvents cmdlock As Button

#Region "Power to Go Button"

	''' <summary>
	''' One indicator row's parameter number with its parameter and set indices;
	''' FlxParams2_KeyDownEdit reads lNumber from sGraphNo at grid row minus one.
	''' </summary>
	Private Structure GraphNoStruct
		Dim lNumber As Integer
		Dim lParIndex As Integer
		Dim wSetIndex As Short
	End Structure


	''' <summary>
	''' Indicator list editor keys: Left/Right keep the caret inside non-empty, partly selected
	''' text. Enter commits a typed number through NewIndicateNumber. Shift+Up/Down step the number.
	''' Up/Down wrap between the first and last row, and Tab moves editing to the next or previous
	''' row.
	''' </summary>
	Private Sub FlxParams2_KeyDownEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs) Handles FlxParams2.KeyDownEdit
		Dim Flx As C1FlexGrid = CType(sender, C1FlexGrid)
		Dim myControl As Control = Flx.Editor
		Dim curRow As Short = Flx.Row
		Dim myTextBox As TextBox = CType(myControl, TextBox)
		If myTextBox Is Nothing Then
			Exit Sub
		End If
		Dim lNumber As Integer


		Select Case e.KeyCode
			Case Keys.Left, Keys.Right

				' Text that is neither empty nor fully selected: at the end, Right moves the caret
				' back one; at the start with no selection, Left moves it forward one. This
				' offsets the key's own caret move, and the handler exits. Empty or fully selected
				' text falls through to the row-moving Tab case below.
				If myTextBox.SelectionLength <> myTextBox.Text.Length Or myTextBox.Text.Length <= 0 Then
					If myTextBox.Text.Length <> 0 Then
						If e.KeyCode = Keys.Right And TypeOf myControl Is TextBox Then
							If myTextBox.SelectionStart < myTextBox.TextLength Then
							Else
								myTextBox.SelectionStart -= 1
							End If
						End If
						If e.KeyCode = Keys.Left And TypeOf myControl Is TextBox And myTextBox.SelectionLength = 0 Then
							If myTextBox.SelectionStart > 0 Then
							Else
								myTextBox.SelectionStart += 1
							End If
						End If
						Exit Sub
					End If
				End If
				'END...Dies braucht man, da ansonsten in die Zelle rechts gesprungen wird (Anfang und Endposition)
		End Select
		' Only column 0 (eColNameReadingParams.Number) takes number entry.
		If e.Col <> 0 Then
			Exit Sub
		End If
		Select Case e.KeyCode
			Case Keys.Escape
				e.Handled = True
				Exit Sub
			Case Keys.Enter
				' With the whole text selected, the first Enter only drops the selection and puts
				' the caret at the end; a second Enter commits the number.
				If myTextBox.SelectionLength = myTextBox.Text.Length And myTextBox.Text.Length > 0 Then
					myTextBox.SelectionStart = myTextBox.Text.Length
					myTextBox.SelectionLength = 0
					e.Handled = True
					Exit Sub
				End If
				If myTextBox.Text = "" Then
					lNumber = 0
				Else
					' Text that CInt cannot convert keeps the row's current number; CInt rounds,
					' so "12.6" gives 13.
					Try
						lNumber = CInt(myTextBox.Text)
					Catch ex As Exception
						lNumber = sGraphNo(curRow - 1).lNumber
					End Try
					If lNumber = 0 Then
						myTextBox.Text = ""
					Else
						myTextBox.SelectAll()
					End If
				End If

				' A number above lAktMaxNumber is clamped to it and the search direction turns
				' downward. Example: maximum 500, typed 800, gives 500 with bParamSearchDir False.
				bParamSearchDir = True
				If lNumber > lAktMaxNumber Then
					lNumber = lAktMaxNumber
					bParamSearchDir = False
				End If

				If lNumber < 0 Then lNumber = 0
				' NewIndicateNumber is only called when the number differs from the row's current
				' one.
				If lNumber <> sGraphNo(curRow - 1).lNumber Then
					lNewNumber = lNumber
					wNewIndex = curRow
					NewIndicateNumber(True)
				End If


			Case Keys.Up
				If e.Shift Then
					' Shift+Up only sets bNewNumber2 here instead of calling NewIndicateNumber,
					' leaving the change to the code that reads that flag.
					lNewNumber = sGraphNo(curRow - 1).lNumber + 1
					wNewIndex = curRow
					If lNewNumber > lAktMaxNumber Then lNewNumber = lAktMaxNumber
					bParamSearchDir = True
					bNewNumber2 = True
				Else
					' Plain Up on row 1 jumps to the last row wMaxGraph; plain Down on the last
					' row wraps to row 1 below.
					If curRow = 1 Then
						FlxParams2.Row = wMaxGraph
						e.Handled = True
					End If
				End If

			Case Keys.Down
				If e.Shift Then
					lNewNumber = sGraphNo(curRow - 1).lNumber - 1
					wNewIndex = curRow
					If lNewNumber < 0 Then lNewNumber = 0
					bParamSearchDir = False
					bNewNumber2 = True
				Else
					If curRow = wMaxGraph Then
						FlxParams2.Row = 1
						e.Handled = True
					End If
				End If

			' Left/Right arrive here only with empty or fully selected text. bTab is set while
			' StartEditing runs and reset after it. Editing stays put on the first row going back
			' and on row wMaxGraph going forward.
			Case Keys.Tab, Keys.Left, Keys.Right
				bTab = True
				If e.Shift Or e.KeyCode = Keys.Left Then
					If FlxParams2.Row > 1 Then
						FlxParams2.StartEditing(Flx.Row - 1, 0)
						e.Handled = True
					End If
				Else
					If FlxParams2.Row < wMaxGraph Then
						FlxParams2.StartEditing(FlxParams2.Row + 1, 0)
						e.Handled = True
					End If
				End If
				bTab = False
		End Select
	End Sub


	Private Sub MenuItemCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCopy.Click
		' The grid is the one the context menu was opened on, or the active control when it was
		' not opened from a control.
		Dim flx As C1FlexGrid = IIf(cmGrid.SourceControl Is Nothing, ActiveControl, cmGrid.SourceControl)
		CopyToClipboard(flx)
	End Sub


	Private Sub MenuItemDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDel.Click
		Dim flx As C1FlexGrid
		Dim id As Integer

		flx = IIf(cmGrid.SourceControl Is Nothing, ActiveControl, cmGrid.SourceControl)
		With flx
			' Row 0 is the header; each selected row with a Number cell is cleared by writing
			' number 0, each through its own call with True.
			For id = 1 To .Rows.Count - 1
				If Not .Rows(id)("Number") Is Nothing Then
					If .Rows(id).Selected Then
						lNewNumber = 0
						wNewIndex = CShort(id)
						If flx.Name = "FlxParams" Then
							NewGraphNumber(True)
						ElseIf flx.Name = "FlxParams2" Then
							NewIndicateNumber(True)
						End If
					End If
				End If
			Next id
		End With
	End Sub


	Private Sub MenuItemPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPaste.Click
		Dim flx As C1FlexGrid
		Dim iLine As Integer
		Dim id As Integer
		Dim sPar() As String

		flx = IIf(cmGrid.SourceControl Is Nothing, ActiveControl, cmGrid.SourceControl)
		iLine = flx.Row
		' In recorder data view the curve list does not take pasted numbers.
		If bRecorderDataShow And flx.Name = "FlxParams" Then
			Exit Sub
		End If

		Dim iLast As Integer
		' Empty lines are dropped, so "10" CRLF CRLF "20" gives two entries.
		sPar = sListBuffer.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
		If UBound(sPar) < 0 Then
			Exit Sub
		End If
		iLast = 1
		For id = iLine + 1 To wMaxGraph
			If iLast > UBound(sPar) Then
				Exit For
			End If
			lNewNumber = CInt(sPar(iLast))
			wNewIndex = CShort(id)
			If flx.Name = "FlxParams" Then
				NewGraphNumber(False)
			ElseIf flx.Name = "FlxParams2" Then
				NewIndicateNumber(False)
			End If
			iLast = iLast + 1
		Next

		lNewNumber = CInt(sPar(0))
		wNewIndex = CShort(iLine)
		If flx.Name = "FlxParams" Then
			NewGraphNumber(True)
		ElseIf flx.Name = "FlxParams2" Then
			NewIndicateNumber(True)
		End If
	End Sub


	''' <summary>
	''' Selects every row except the fixed header row 0.
	''' </summary>
	Private Sub MenuItemSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSelectAll.Click
		Dim flx As C1FlexGrid
		Dim myRow As Row

		flx = IIf(cmGrid.SourceControl Is Nothing, ActiveControl, cmGrid.SourceControl)

		For Each myRow In flx.Rows
			If myRow.Index > 0 Then myRow.Selected = True
		Next
	End Sub


	''' <summary>
	''' Only file drops are accepted on the form and the graph areas; FileDrop handles them.
	''' </summary>
	Private Sub Params_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, picScalaY.DragEnter, picScalaX.DragEnter, picGraph.DragEnter
		'= Controls Drag DragEnter functions are here =

		If e.Data.GetDataPresent(DataFormats.FileDrop) Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If
	End Sub


	Private Sub Params_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop, picScalaY.DragDrop, picScalaX.DragDrop, picGraph.DragDrop
		'= Controls Drag DragDrop functions are here =
		FileDrop(e)
	End Sub


	''' <summary>
	''' The lists only accept text drops.
	''' </summary>
	Private Sub FlxParams_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParams.DragEnter, FlxParams2.DragEnter
		If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
	End Sub


	Private Sub FlxParams_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParams.DragDrop, FlxParams2.DragDrop
		Dim flx As C1FlexGrid
		Dim dropPoint As Point
		Dim index As Integer
		Dim id As Integer
		Dim sText As String
		Dim LineBuf() As String
		Dim iLast As Integer

		flx = CType(sender, C1FlexGrid)
		dropPoint = flx.PointToClient(New Point(e.X, e.Y))

		'= Determine on what row the data got dropped =
		index = flx.HitTest(dropPoint.X, dropPoint.Y).Row
		' A drop on the header or outside any row (HitTest gives -1) starts at row 1.
		If index <= 0 Then
			index = 1
		End If

		sText = e.Data.GetData(DataFormats.Text, True)
		If bRecorderDataShow And flx.Name = "FlxParams" Then
			Exit Sub
		End If

		' Lines are filled into rows from the drop row down. Empty entries are kept, so the first
		' empty or non-numeric line ends the fill. Example: "5" CRLF "7" CRLF dropped on row 2
		' sets rows 2 and 3, then stops on the trailing empty entry with iLast = 2.
		LineBuf = Split(sText, vbCrLf)
		iLast = 0
		For id = index To wMaxGraph
			If iLast > LineBuf.GetUpperBound(0) Then
				Exit For
			End If
			If IsNumeric(LineBuf(iLast)) Then
				lNewNumber = CInt(LineBuf(iLast))
				wNewIndex = CShort(id)
				If flx.Name = "FlxParams" Then
					' Only a fill of row 1 passes True to NewGraphNumber; every indicator row is
					' passed False.
					NewGraphNumber((id = 1))
				ElseIf flx.Name = "FlxParams2" Then
					NewIndicateNumber(False)
				End If
				iLast = iLast + 1
			Else
				Exit For
			End If
		Next
		' Once at least one line was taken and the form is online, the curve set (not in recorder
		' view) or the indicator parameter set is rebuilt. CheckAllRows runs in every case.
		If flx.Name = "FlxParams" Then
			If iLast > 0 And bOnline And Not bRecorderDataShow Then
				MakeGraphSet()
			End If
		ElseIf flx.Name = "FlxParams2" Then
			If iLast > 0 And bOnline Then
				MakeParamSet()
			End If
		End If
		CheckAllRows()
	End Sub


	Private Sub cmdUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdlock.Click
		LockWindow()
	End Sub


	''' <summary>
	''' After LockUnlockWindow, the caption follows hLockClient: text 1520 of sLanguage when it is
	''' set, 1521 otherwise.
	''' </summary>
	Private Sub LockWindow()
		LockUnlockWindow(Me, hLockClient, "CurveX")
		If hLockClient Then
			cmdlock.Text = sLanguage(1520)
		Else
			cmdlock.Text = sLanguage(1521)
		End If
	End Sub

	''' <summary>
	''' The editor gets an empty context menu in place of the standard text box menu, and black
	''' text.
	''' </summary>
	Private Sub FlxParams_SetupEditor(ByVal sender As System.Object, ByVal e As RowColEventArgs) Handles FlxParams.SetupEditor, FlxParams2.SetupEditor
		Dim flx As C1FlexGrid
		Dim oTextBox As TextBox
		Dim myControl As Control

		flx = CType(sender, C1FlexGrid)
		myControl = flx.Editor

		oTextBox = CType(myControl, TextBox)

		oTextBox.ContextMenu = New System.Windows.Forms.ContextMenu
		oTextBox.ForeColor = Color.Black
	End Sub

#End Region

#Region "Windows Form-Designer"

	''' <summary>
	''' Member order gives the curve grid's column indices, so Number is column 1, as
	''' FlxParams_KeyDownEdit checks.
	''' </summary>
	Public Enum eColNameGraphParams

		Options
		Number
		Name
		Min
		Max
		Value
		Unit
		Value_Y

	End Enum

	''' <summary>
	''' Column indices of the indicator grid; Number is column 0, as FlxParams2_KeyDownEdit checks.
	''' </summary>
	Public Enum eColNameReadingParams

		Number
		Name
		Value
		Unit

	End Enum

	''' <summary>
	''' One curve's settings; FlxParams_KeyDownEdit reads lNumber from sGraph at grid row minus one.
	''' </summary>
	Private Structure GraphStruct

		Dim lNumber As Integer
		Dim sFormat As String
		Dim lParIndex As Integer
		Dim wSetIndex As Short

		Dim fGraphMin As Double
		Dim fGraphMax As Double
		Dim fParMin As Double
		Dim fParMax As Double
		Dim fMinValue As Double
		Dim fMaxValue As Double
		Dim fValue As Double

		Dim bHexValue As Boolean

		Dim lColor As Integer
		Dim lPrintColor As Integer
		Dim fYOldPos As Double

		Dim fMessValue As Double

		Dim bCurveBlank As Boolean
		Dim fZoomMin As Double
		Dim fZoomMax As Double
		Dim fYOldPosPaint As Double
		Dim wScalaMinPos As Short
		Dim wScalaMaxPos As Short
		Dim wScalaValuePos As Short
		Dim bCurveHighLight As Boolean

	End Structure

	''' <summary>
	''' One saved position: an X value and Y values with indices 0 to 20. Y is Nothing until
	''' Initialize is called.
	''' </summary>
	Private Structure SavePos

		Dim X As Double
		<VBFixedArray(20)> Dim Y() As Double

		Public Sub Initialize()

			ReDim Y(20)

		End Sub

	End Structure

	''' <summary>
	''' Corners of a zoom rectangle; picZoom_MouseUp fills the entry at wAktZoomLevel from oPbZoom's
	''' bounds before calling Zoom.
	''' </summary>
	Private Structure ZoomBorder

		Dim X1 As Double
		Dim x2 As Double
		Dim y1 As Double
		Dim y2 As Double

	End Structure

	Private Structure ZoomMove

		Dim bUp As Boolean
		Dim bDown As Boolean
		Dim bRight As Boolean
		Dim bLeft As Boolean

	End Structure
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

		' The header row 0 and a missing text box editor are ignored.
		If tb Is Nothing Or nIndex < 1 Then Exit Sub
		If (e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right) Then
			' Left/Right on non-empty, partly selected text are left to the text box. Otherwise
			' they pass on with no case below and keep the grid's own handling.
			If Not (tb.SelectionLength = tb.Text.Length And tb.Text.Length > 0) And tb.Text.Length <> 0 Then Exit Sub
		End If
		If e.Col <> 1 Then Exit Sub
		Select Case e.KeyCode
			Case Keys.Escape
				' Escape restores the row's current number (empty for 0) and selects it.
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
				If tb.Text = "" Then
					lNumber = 0
				ElseIf IsNumeric(tb.Text) Then
					' Val then CInt, so "12.6" gives 13; non-numeric text keeps the current
					' number.
					lNumber = CInt(Val(tb.Text))
				Else
					lNumber = sGraph(nIndex - 1).lNumber
				End If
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
					' Unlike the indicator list, the step calls NewGraphNumber at once and without
					' a change check. Shift+Down on 0 stays 0 and is still sent.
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
			' Ignored while bGrafikStart is set or the zoom view is active.
			If bGrafikStart Or bPicZoomActive Then Return
			' A right drag away from the press point turns to relative measurement and cancels the
			' pending popup menu.
			If eventArgs.Button = MouseButtons.Right Then
				If Not (pClick.X = CInt(X) And pClick.Y = CInt(Y)) Then
					bMessRelativ = True
					bShowPopUpMenu = False
				End If
			End If
			If eventArgs.Button = MouseButtons.Left And bZoom Then
				' Only the mouse Y drives the box; X is derived so width/height =
				' fGraphXmax/fGraphYmax. m_X is clamped, Y recomputed and clamped, then m_X
				' recomputed so both stay on that ratio. Example: graph 800x400, press at
				' (100,50), mouse Y 150 gives m_X = 300, a 200x100 box.
				m_X = CSng((Y - fCaptureMouseY) * fGraphXmax / fGraphYmax + fCaptureMouseX)
				If m_X < 0 Then m_X = 0
				If m_X > fGraphXmax - 1 Then m_X = CSng(fGraphXmax - 1)
				Y = CSng(fGraphYmax / fGraphXmax * (m_X - fCaptureMouseX) + fCaptureMouseY)
				If Y < 0 Then Y = 0
				If Y > fGraphYmax Then Y = CSng(fGraphYmax)
				m_X = CSng((Y - fCaptureMouseY) * fGraphXmax / fGraphYmax + fCaptureMouseX)
				' Taking the minimum corner lets the box be dragged up and left of the press
				' point.
				oPbZoom.Location = New Point(CInt(Math.Min(m_X, fCaptureMouseX)), CInt(Math.Min(Y, fCaptureMouseY)))
				oPbZoom.Height = CInt(Math.Abs(Y - fCaptureMouseY))
				oPbZoom.Width = CInt(Math.Abs(m_X - fCaptureMouseX))
				oPbZoom.Visible = True
				fMouseOldX = m_X
				fMouseOldY = Y
			Else
				' The crosshair stays within X 0 to fGraphXmax-1 and Y 0 to fGraphYmax; the hair
				' lines are offset by the area's position.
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

			' The graph menu opens only for an undragged right click with lAktSavePos not -1;
			' otherwise the crosshair is switched back on.
			If eventArgs.Button = MouseButtons.Right Then
				CrossHairTrackOnoff(False)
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
					' A box of 10 pixels or less in either size counts as a click and only
					' switches the crosshair on.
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

	Private Sub picGraph_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picGraph.MouseMove
		GraphAreaMouseMove(picGraph, eventArgs)
	End Sub

	''' <summary>
	''' Zoom view, as the graph's press: the right button remembers the point for the menu and the
	''' crosshair track, the left button starts moving the zoom (in its move zone) or a new zoom
	''' rectangle inside the margins.
	''' </summary>
	Private Sub picZoom_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picZoom.MouseDown
		Try
			Dim X As Single = eventArgs.X
			Dim Y As Single = eventArgs.Y
			If eventArgs.Button = MouseButtons.Right Then
				bShowPopUpMenu = True
				pClick.X = CInt(X)
				pClick.Y = CInt(Y)
				CrossHairTrackOnoff(True)
				picVerticalClick.Left = CInt(picZoom.Left + X)
				picHorizontalClick.Top = CInt(picZoom.Top + Y)
			End If
			If eventArgs.Button = MouseButtons.Left And Not bZoom Then
				' While bZoomBeforeMove is still set (picZoom_MouseMove clears it on every move),
				' the press starts moving the zoom instead of a new box.
				If bZoomBeforeMove Then
					bZoomMove = True
				ElseIf X > 5 And X < (picZoom.ClientRectangle.Width - 5) And Y > 5 And Y < (picZoom.ClientRectangle.Height - 5) Then
					CrosshairOnOff(False)
					oPbZoom.BorderStyle = BorderStyle.FixedSingle
					oPbZoom.Parent = picZoom
					oPbZoom.BackColor = Color.Transparent
					fCaptureMouseX = X
					fCaptureMouseY = Y
					bZoom = True
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Zoom view: a left drag draws the new zoom rectangle in the graph's aspect ratio, a right drag
	''' turns to relative measurement, otherwise the crosshair follows (ZoomMouseMove).
	''' </summary>
	Private Sub picZoom_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picZoom.MouseMove
		Try
			Dim X As Single = eventArgs.X
			Dim Y As Single = eventArgs.Y
			Dim m_X As Single
			If Not bPicZoomActive Then Exit Sub
			If eventArgs.Button = MouseButtons.Right Then
				If Not (pClick.X = CInt(X) And pClick.Y = CInt(Y)) Then
					bZoomMessRelativ = True
					bShowPopUpMenu = False
				End If
			End If
			' Moves within 5 pixels of the edges do nothing but clear the move flags at the end.
			If X > 5 And X < picZoom.ClientRectangle.Width - 5 And Y > 5 And Y < picZoom.ClientRectangle.Height - 5 Then
				If eventArgs.Button = MouseButtons.Left And bZoom Then
					' Same ratio rule as GraphAreaMouseMove, but clamped to 5 to fGraphZoomXmax-1
					' and 5 to fGraphZoomYmax.
					m_X = CSng((Y - fCaptureMouseY) * fGraphXmax / fGraphYmax + fCaptureMouseX)
					If m_X < 5 Then m_X = 5
					If m_X > fGraphZoomXmax - 1 Then m_X = CSng(fGraphZoomXmax - 1)
					Y = CSng(fGraphYmax / fGraphXmax * (m_X - fCaptureMouseX) + fCaptureMouseY)
					If Y < 5 Then Y = 5
					If Y > fGraphZoomYmax Then Y = CSng(fGraphZoomYmax)
					m_X = CSng((Y - fCaptureMouseY) * fGraphXmax / fGraphYmax + fCaptureMouseX)
					oPbZoom.Location = New Point(CInt(Math.Min(m_X, fCaptureMouseX)), CInt(Math.Min(Y, fCaptureMouseY)))
					oPbZoom.Height = CInt(Math.Abs(Y - fCaptureMouseY))
					oPbZoom.Width = CInt(Math.Abs(m_X - fCaptureMouseX))
					oPbZoom.Visible = True
					fMouseOldX = m_X
					fMouseOldY = Y
				Else
					' The first move in the view switches the crosshair on once.
					If Not bZoomMouseMoveInit Then
						bZoomMouseMoveInit = True
						CrosshairOnOff(True)
					End If
					' A set bMouseMoveStep skips the crosshair update for this one move and is
					' then cleared.
					If bMouseMoveStep = False Then ZoomMouseMove(X, Y)
				End If
				bMouseMoveStep = False
			End If
			' Every move ends a pending or running zoom move.
			bZoomBeforeMove = False
			bZoomMove = False
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
#End Region

End Class
