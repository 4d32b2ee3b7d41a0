Imports C1.Win.C1FlexGrid

Partial Friend Class frmGraphX
	Inherits HwParameters.BasicForm

	Public WithEvents cmdlock As Button

#Region "Power to Go Button"

	Private Structure GraphNoStruct
		Dim lNumber As Integer
		Dim lParIndex As Integer
		Dim wSetIndex As Short
	End Structure


	''' <summary>
	''' The editor keys only act on the number column (column 0); Left/Right are first kept inside
	''' the text so they move the caret instead of leaving the cell.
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

				' Empty text, or text that is fully selected, falls through to row navigation
				' further down.
				If myTextBox.SelectionLength <> myTextBox.Text.Length Or myTextBox.Text.Length <= 0 Then
					If myTextBox.Text.Length <> 0 Then
						If e.KeyCode = Keys.Right And TypeOf myControl Is TextBox Then
							If myTextBox.SelectionStart < myTextBox.TextLength Then
							Else
								' Stepping the caret one back at the end, or one forward at the
								' start, lets the key move it within the text instead of hitting
								' the edge.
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
		If e.Col <> 0 Then
			Exit Sub
		End If
		Select Case e.KeyCode
			Case Keys.Escape
				e.Handled = True
				Exit Sub
			Case Keys.Enter
				' When the whole number is selected, the first Enter only drops the selection. A
				' later Enter commits it.
				If myTextBox.SelectionLength = myTextBox.Text.Length And myTextBox.Text.Length > 0 Then
					myTextBox.SelectionStart = myTextBox.Text.Length
					myTextBox.SelectionLength = 0
					e.Handled = True
					Exit Sub
				End If
				If myTextBox.Text = "" Then
					lNumber = 0
				Else
					Try
						lNumber = CInt(myTextBox.Text)
					Catch ex As Exception
						' Input that is not a number reverts to the row's current number. Grid row
						' n maps to sGraphNo(n - 1) because row 0 is the header.
						lNumber = sGraphNo(curRow - 1).lNumber
					End Try
					If lNumber = 0 Then
						myTextBox.Text = ""
					Else
						myTextBox.SelectAll()
					End If
				End If

				bParamSearchDir = True
				If lNumber > lAktMaxNumber Then
					lNumber = lAktMaxNumber
					bParamSearchDir = False
				End If

				If lNumber < 0 Then lNumber = 0
				' A parameter is only reassigned when the number actually changes.
				If lNumber <> sGraphNo(curRow - 1).lNumber Then
					lNewNumber = lNumber
					wNewIndex = curRow
					NewIndicateNumber(True)
				End If


			Case Keys.Up
				If e.Shift Then
					' Shift+Up/Down step the number by one within 0 to lAktMaxNumber. They only
					' set bNewNumber2 and do not apply the change here.
					lNewNumber = sGraphNo(curRow - 1).lNumber + 1
					wNewIndex = curRow
					If lNewNumber > lAktMaxNumber Then lNewNumber = lAktMaxNumber
					bParamSearchDir = True
					bNewNumber2 = True
				Else
					' Plain Up on the first row wraps to row wMaxGraph, and Down on the last row
					' wraps to row 1.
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

			Case Keys.Tab, Keys.Left, Keys.Right
				' bTab is True only while StartEditing runs from this handler. Moving back from
				' row 1 or forward from row wMaxGraph is left to the grid.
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
		' SourceControl is set when the menu was opened on a grid; otherwise the focused control
		' is used.
		Dim flx As C1FlexGrid = IIf(cmGrid.SourceControl Is Nothing, ActiveControl, cmGrid.SourceControl)
		CopyToClipboard(flx)
	End Sub


	Private Sub MenuItemDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDel.Click
		Dim flx As C1FlexGrid
		Dim id As Integer

		flx = IIf(cmGrid.SourceControl Is Nothing, ActiveControl, cmGrid.SourceControl)
		With flx
			' Row 0 is the header. Each selected row with a number is cleared to 0.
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
		If bRecorderDataShow And flx.Name = "FlxParams" Then
			Exit Sub
		End If

		Dim iLast As Integer
		sPar = Split(sListBuffer, vbCrLf)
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

		' The current row is written last and is the only call passing True.
		lNewNumber = CInt(sPar(0))
		wNewIndex = CShort(iLine)
		If flx.Name = "FlxParams" Then
			NewGraphNumber(True)
		ElseIf flx.Name = "FlxParams2" Then
			NewIndicateNumber(True)
		End If
	End Sub


	Private Sub MenuItemSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSelectAll.Click
		Dim flx As C1FlexGrid
		Dim myRow As Row

		flx = IIf(cmGrid.SourceControl Is Nothing, ActiveControl, cmGrid.SourceControl)

		For Each myRow In flx.Rows
			If myRow.Index > 0 Then myRow.Selected = True
		Next
	End Sub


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


	Private Sub FlxParams_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParams.DragEnter, FlxParams2.DragEnter
		If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
	End Sub


	Private Sub FlxParams_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParams.DragDrop, FlxParams2.DragDrop
		Dim flx As C1FlexGrid
		Dim dropPoint As Point
		Dim index As Integer
		Dim id As Integer
		Dim temp As String
		Dim LineBuf() As String
		Dim iLast As Integer

		flx = CType(sender, C1FlexGrid)
		' e.X and e.Y are screen coordinates.
		dropPoint = flx.PointToClient(New Point(e.X, e.Y))

		'= Determine on what row the data got dropped =
		index = flx.HitTest(dropPoint.X, dropPoint.Y).Row
		' A drop on the header or outside the rows starts at row 1.
		If index <= 0 Then
			index = 1
		End If

		temp = e.Data.GetData(DataFormats.Text, True)
		If bRecorderDataShow And flx.Name = "FlxParams" Then
			Exit Sub
		End If

		LineBuf = Split(temp, vbCrLf)
		iLast = 0
		For id = index To wMaxGraph
			If iLast > LineBuf.GetUpperBound(0) Then
				Exit For
			End If
			' The first non-numeric line ends the drop; numbers placed before it are kept.
			If IsNumeric(LineBuf(iLast)) Then
				lNewNumber = CInt(LineBuf(iLast))
				wNewIndex = CShort(id)
				If flx.Name = "FlxParams" Then
					' True is passed only when row 1 is written.
					NewGraphNumber((id = 1))
				ElseIf flx.Name = "FlxParams2" Then
					NewIndicateNumber(False)
				End If
				iLast = iLast + 1
			Else
				Exit For
			End If
		Next
		If flx.Name = "FlxParams" Then
			If iLast > 0 And bOnline And Not bRecorderDataShow Then
				MakeGraphSet()
			End If
		ElseIf flx.Name = "FlxParams2" Then
			If iLast > 0 And bOnline Then
				MakeParamSet()
			End If
		End If
		' This runs even when nothing was dropped.
		CheckAllRows()
	End Sub


	Private Sub cmdUnlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdlock.Click
		LockWindow()
	End Sub


	Private Sub LockWindow()
		LockUnlockWindow(Me, hLockClient, "CurveX")
		If hLockClient Then
			cmdlock.Text = sLanguage(1520)
		Else
			cmdlock.Text = sLanguage(1521)
		End If
	End Sub

	Private Sub FlxParams_SetupEditor(ByVal sender As System.Object, ByVal e As RowColEventArgs) Handles FlxParams.SetupEditor, FlxParams2.SetupEditor
		Dim flx As C1FlexGrid
		Dim textbox1 As TextBox
		Dim myControl As Control

		flx = CType(sender, C1FlexGrid)
		myControl = flx.Editor

		textbox1 = CType(myControl, TextBox)

		' An empty menu replaces the text box's default edit menu.
		textbox1.ContextMenu = New System.Windows.Forms.ContextMenu
		textbox1.ForeColor = Color.Black
	End Sub

#End Region

#Region "Windows Form-Designer"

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

	Public Enum eColNameReadingParams

		''' <summary>
		''' Number is column 0, the only column KeyDownEdit handles.
		''' </summary>
		Number
		Name
		Value
		Unit

	End Enum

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

	Private Structure SavePos

		Dim X As Double
		<VBFixedArray(20)> Dim Y() As Double

		Public Sub Initialize()

			' Initialize must be called before Y is used; it gives 21 elements, 0 to 20.
			ReDim Y(20)

		End Sub

	End Structure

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

End Class
