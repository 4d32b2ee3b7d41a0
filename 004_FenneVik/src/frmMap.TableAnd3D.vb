' Shows one map as an editable grid and a 3D chart, alongside one or two live instruments (gauge
' pointers and digit displays) for parameters tied to the map. CheckForMap picks the instrument
' from the map's parameter numbers; the timer then copies those parameters' values into
' sInstrument, moves the pointers and invalidates the displays, which picDisplay_Paint draws
' through NumericDisplay. GetMaxIndex sizes the grid and GetNextIndex gives its cells styles whose
' names later decide in FlxGrd_BeforeMouseDown which cells may be edited. Edits committed in
' FlxGrd_KeyDownEdit go into fMapValue and are sent at once or left for the send button.
' GetUsedPointsX/Y set the used-point counts that the chart overlay and CheckPointsInTable depend
' on, and every handler works on the map chosen by wMapIndex.
#Region "Imports Statements"
Imports System.ComponentModel
Imports C1.Win.C1Chart3D
Imports FenneVik.Definitionen
Imports FenneVik.modParametrizing
Imports FenneVik.MainModule
Imports C1.Win.C1FlexGrid
#End Region

Partial Friend Class frmMap
	Inherits HwParameters.BasicForm

#Region "Windows Form Designer generated code "
#End Region

#Region "Variables"
#End Region

#Region "Numeric-Display"
	Private Sub CheckForMap()
		' Wird pro Kennfeld benötigt
		' Ermittelung der Instr. / Anzeige

		fraInstrument.Visible = False
		fraCompareParam.Visible = False

		' -1 means no instrument; PaintInstruments, PaintZeiger and cmdParam_Click index
		' sInstrument with this value, so they must not run while it is still -1.
		wInstrumentActiv = -1
        Dim bOK = False

		With sMap(wMapIndex).sParam
			' The instrument is chosen only when the first X, Y and Z parameter numbers form one
			' of the two exact triples below; any other map leaves wInstrumentActiv at -1.
			Select Case .X(0)
				Case 9400
					If .Y(0) = 9410 And .Z(0) = 9420 Then
						wInstrumentActiv = 0

						lblColor(1).Visible = False
						cmdParam(1).Visible = False
						picDisplay(1).Visible = False
						' Single-instrument layout: the second label, button and display are
						' hidden, and the remaining display is centred in the frame.
						picDisplay(0).Left = (fraInstrument.Width - picDisplay(0).Width) / 2

                        Dim wInstr As Short = 0
                        ' If the parameters of instrument 0 fail the check, the map gets no
                        ' instrument at all.
                        If Not CheckInstrumentParams(wInstr) Then
                            wInstrumentActiv = -1
                        End If
					End If

				Case 9500
					If .Y(0) = 9510 And .Z(0) = 9520 Then
						lblColor(1).Visible = True
						cmdParam(1).Visible = True
						picDisplay(1).Visible = True
						picDisplay(0).Left = lblColor(0).Left

						' Picks the first of instruments 1..3 that passes the check. bOK is set
						' only after the check, so option i is ticked and wInstrumentActiv becomes
						' i+1 until a check succeeds. For example, if instrument 1 fails and 2
						' passes, option 1 stays ticked with wInstrumentActiv = 2. If none passes,
						' it ends at 3, and unlike the single case it is not reset to -1.
						For i As Short = 0 To 2
							If Not bOK Then
								optMeasureParamNo(i).Checked = True
								wInstrumentActiv = i + 1
							End If

                            Dim wInstr As Short = i + 1
                            If CheckInstrumentParams(wInstr) Then bOK = True
						Next i
					End If
			End Select
		End With
	End Sub

	''' <summary>
	''' Walks the value text from right to left, so the position handed to Figure counts from the
	''' right, starting at 1. Each digit becomes a seven-character 0/1 pattern. Any other character,
	''' such as a decimal separator or sign, draws nothing but records its own right-based position
	''' in wStartCol for the digits to its left.
	''' </summary>
	Private Sub NumericDisplay(gpicDisplay As Graphics, ByRef sParamValue As String, ByRef wDisplay As Short)
		Dim sParamNo As String = ""
		Dim sDecimal As String = ""
		Dim wPoint As Short
		Dim wInd, wLen As Short
		Dim wStartCol As Short

		wLen = Len(sParamValue)

		For wPoint = wLen To 1 Step -1
			sParamNo = Mid(sParamValue, wPoint, 1)
			Select Case sParamNo
				Case "0"
					sDecimal = "1111110"
				Case "1"
					sDecimal = "0110000"
				Case "2"
					sDecimal = "1101101"
				Case "3"
					sDecimal = "1111001"
				Case "4"
					sDecimal = "0110011"
				Case "5"
					sDecimal = "1011011"
				Case "6"
					sDecimal = "1011111"
				Case "7"
					sDecimal = "1110000"
				Case "8"
					sDecimal = "1111111"
				Case "9"
					sDecimal = "1111011"
				Case Else
					' Worked example for "12.5": '5' is position 1 with wStartCol 0; '.' sets
					' wStartCol = 4+1-3 = 2; '2' and '1' are positions 3 and 4, both drawn with
					' wStartCol 2.
					wStartCol = Len(sParamValue) + 1 - wPoint
					sDecimal = ""
			End Select

			If sDecimal <> "" Then
				Figure(gpicDisplay, sDecimal, Len(sParamValue) + 1 - wPoint, wStartCol, wDisplay)
			End If
		Next wPoint
	End Sub

	Private Sub PaintInstruments()
		' Requires wInstrumentActiv >= 0. Pointer 1 gets the colour from lblColor(0) and the
		' second pointer from lblColor(1).
		With sInstrument(wInstrumentActiv)
			If .bNumerExist(0) Then
				gaugeMap.C1RadialGauge1.Pointer.Filling.Color = lblColor(0).BackColor
			End If

			' Only the multi-instrument layouts (index above 0) can show the second pointer, and
			' only when that instrument has a second parameter; otherwise it is hidden.
			If wInstrumentActiv > 0 And .bNumerExist(1) Then
				gaugeMap.C1RadialGauge1.MorePointers("Pointer_2").Filling.Color = lblColor(1).BackColor
				gaugeMap.C1RadialGauge1.MorePointers("Pointer_2").Visible = True
			Else
				gaugeMap.C1RadialGauge1.MorePointers("Pointer_2").Visible = False
			End If
		End With
	End Sub

	''' <summary>
	''' i = 0 drives the main gauge pointer and any other value drives the second pointer; each is
	''' recoloured and set to the value stored in sInstrument for the active instrument.
	''' </summary>
	Private Sub PaintZeiger(ByRef i As Short)
		If i = 0 Then
			gaugeMap.C1RadialGauge1.Pointer.Filling.Color = lblColor(0).BackColor
			gaugeMap.C1RadialGauge1.Value = sInstrument(wInstrumentActiv).fValue(i)
		Else
			gaugeMap.C1RadialGauge1.MorePointers("Pointer_2").Filling.Color = lblColor(1).BackColor
			gaugeMap.C1RadialGauge1.MorePointers("Pointer_2").Value = sInstrument(wInstrumentActiv).fValue(i)
		End If
	End Sub
#End Region

#Region "Init-Actualize"
	Public Sub SaveIniInstrument()
		Dim sBereich As String = ""

		' Builds one registry section per mode, system and map. For example, with the measuring
		' flag set and map index 3 it becomes "MeasMap\Recent\<system name>\Index3"; Trim turns
		' the number into text without spaces.
		sBereich = IIf(bMeasOrEditMap, "MeasMap", "Map") & "\Recent\" & sProperties.sSystemName & "\Index" & Trim(wMapIndex)

		Dim i As Short

		' Graph limits are stored for every instrument; pointer and display colours only for the
		' two on-screen slots, as OLE colour integers.
		For i = 0 To UBound(sInstrument)
			With sInstrument(i)
				SetRegistry(sBereich, "GraphMin" & Trim(i), .fGraphMin)
				SetRegistry(sBereich, "GraphMax" & Trim(i), .fGraphMax)
			End With
		Next i

		For i = 0 To 1
			SetRegistry(sBereich, "PointerColor" & Trim(i), ColorTranslator.ToOle(lblColor(i).BackColor))
			SetRegistry(sBereich, "DisplayColor" & Trim(i), ColorTranslator.ToOle(picDisplay(i).BackColor))
		Next i
	End Sub
#End Region

	Private Sub cmdParam_Click(eventSender As Object, eventArgs As EventArgs)
		' The index of the pressed button selects which of the active instrument's two parameter
		' numbers is handed over.
		Dim Index As Short = cmdParam.GetIndex(eventSender)
		Dim lValue As Integer
		Dim DefPar As Integer
		Dim MinPar As Double
		Dim MaxPar As Double

		'Bereich für eventuelle Änderungen setzen
		lGlobalHandOver = sInstrument(wInstrumentActiv).lNumber(Index)
		'Grenzen für die Eingabe setzen
		fGlobalHandOver1 = sInstrument(wInstrumentActiv).fGraphMin
		fGlobalHandOver2 = sInstrument(wInstrumentActiv).fGraphMax
		'Showmodal Form
		wGlobalReturnValue = 2
		' The dialog exchanges its data through the global hand-over fields: the parameter number
		' and both limits go in, and on return lGlobalHandOver = -1 means nothing is applied.
		ShowModalWindow(New frmOvChangeIndication)
		'Show
		Call RefreshOpenForms()

		If lGlobalHandOver <> -1 Then
			' Ticks are suspended while the new limits are stored, the instruments re-initialised
			' and the pointers repainted; enabling again also restarts the timer interval.
			tmr3DMap.Enabled = False
			'Speichern der Grenzen für die sofortige Verwendung der Daten
			sInstrument(wInstrumentActiv).fGraphMin = fGlobalHandOver1
			sInstrument(wInstrumentActiv).fGraphMax = fGlobalHandOver2
			InitInstrumentParams()

			Call PaintInstruments()
			tmr3DMap.Enabled = True
		End If
	End Sub

#Region "FlxGrd"
	''' <summary>
	''' The grid has one header row and one header column plus one cell per point index
	''' 0..sMaxParCount. For example, a maximum X index of 7 gives 8 X points and 9 columns. Errors
	''' are only shown in a message box.
	''' </summary>
	Private Sub GetMaxIndex()
		Try
			Dim CellStyleFixed As CellStyle = FlxGrd.Styles.Add("TextstyleF", FlxGrd.Styles.Fixed)
			CellStyleFixed.BackColor = Color.LightGray
			CellStyleFixed.ForeColor = Color.Black
			CellStyleFixed.TextAlign = TextAlignEnum.RightCenter

			FlxGrd.Cols.Count = sMap(wMapIndex).sMaxParCount.X + 2
			FlxGrd.Item(0, 0) = "Y / X"
			FlxGrd.SetCellStyle(0, 0, CellStyleFixed)
			FlxGrd.Rows.Item(0).Style = CellStyleFixed

			FlxGrd.Rows.Count = sMap(wMapIndex).sMaxParCount.Y + 2
			FlxGrd.ScrollBars = ScrollBars.None
			FlxGrd.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
			FlxGrd.Col = 1

			For i = 0 To FlxGrd.Rows.Count - 1
				FlxGrd.Rows(i).HeightDisplay = 20
			Next i

			For i = 0 To FlxGrd.Cols.Count - 1
				FlxGrd.Cols(i).WidthDisplay = 50
			Next i
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Private Sub GetNextIndex()
		Dim X As Short
		Dim Y As Short
		Dim i As Short
		Dim j As Short
		' The style names carry meaning: FlxGrd_BeforeMouseDown blocks "Textstyle" and
		' "TextstyleFF" cells and opens the editor on "TextstyleF" and "Normal" cells.
		Dim CellStyleValues As CellStyle = FlxGrd.Styles.Add("Textstyle", FlxGrd.Styles.Fixed)
		Dim CellStyleFixed As CellStyle = FlxGrd.Styles.Add("TextstyleF", FlxGrd.Styles.Fixed)
		Dim CellStyleFixedFixed As CellStyle = FlxGrd.Styles.Add("TextstyleFF", FlxGrd.Styles.Fixed)

		CellStyleValues.ForeColor = Color.Gray
		CellStyleValues.BackColor = Color.White
		CellStyleValues.TextAlign = TextAlignEnum.RightCenter

		CellStyleFixedFixed.ForeColor = Color.Gray
		CellStyleFixedFixed.BackColor = Color.LightGray
		CellStyleFixedFixed.TextAlign = TextAlignEnum.RightCenter

		CellStyleFixed.BackColor = Color.LightGray
		CellStyleFixed.TextAlign = TextAlignEnum.RightCenter

		FlxGrd.Styles.Normal.TextAlign = TextAlignEnum.RightCenter

        ' Scans back from the highest X index past trailing points still at their default value,
        ' leaving X at the last used index, or 0.
        X = sMap(wMapIndex).sMaxParCount.X
        Do While (X > 0 And fMapValue(wMapIndex).X(X) = fMapValue(wMapIndex).fXDefaultValue)
            X -= 1
        Loop

        For i = 0 To sMap(wMapIndex).sMaxParCount.X
            ' The two conditions amount to i <= X+1: every used X point plus one free slot after
            ' it may be editable. For example, with X(0..3) used, grid columns 1..5 get
            ' "TextstyleF" when X changes are allowed.
            If X = 0 And i <= 1 Or X > 0 And i <= X + 1 Then
                If sMap(wMapIndex).bChangeXAllowed Then
                    FlxGrd.SetCellStyle(0, i + 1, CellStyleFixed)
                Else
                    FlxGrd.SetCellStyle(0, i + 1, CellStyleFixedFixed)
                End If
            Else
                FlxGrd.SetCellStyle(0, i + 1, CellStyleFixedFixed)
            End If
        Next i

		Y = sMap(wMapIndex).sMaxParCount.Y
		Do While (Y > 0 And fMapValue(wMapIndex).Y(Y) = fMapValue(wMapIndex).fYDefaultValue)
			Y = Y - 1
		Loop

		For i = 0 To sMap(wMapIndex).sMaxParCount.Y
			If Y = 0 And i <= 1 Or Y > 0 And i <= Y + 1 Then
				If sMap(wMapIndex).bChangeYAllowed Then
					FlxGrd.SetCellStyle(i + 1, 0, CellStyleFixed)
				Else
					FlxGrd.SetCellStyle(i + 1, 0, CellStyleFixedFixed)
				End If
			Else
				FlxGrd.SetCellStyle(i + 1, 0, CellStyleFixedFixed)
			End If
		Next i

		' All value cells are first made read-only grey; then only the block spanned by the used X
		' and Y points is turned editable, and only when Z changes are allowed.
		For i = 0 To sMap(wMapIndex).sMaxParCount.Y
			For j = 0 To sMap(wMapIndex).sMaxParCount.X
				FlxGrd.SetCellStyle(i + 1, j + 1, CellStyleValues)
			Next j
		Next i

		For i = 0 To Y
			For j = 0 To X
                If sMap(wMapIndex).bChangeZAllowed Then
                    FlxGrd.SetCellStyle(i + 1, j + 1, FlxGrd.Styles.Normal)
                End If
			Next j
		Next i
	End Sub

	''' <summary>
	''' Sets the field wUsedPointsX to the number of X points up to the last non-default one, never
	''' below 1. For example, with a maximum index of 7 and X(3..7) at default it becomes 3. The
	''' return value is always Nothing, and the field is left unchanged when the X array is missing.
	''' </summary>
	Private Function GetUsedPointsX()
		GetUsedPointsX = Nothing

		If Not (fMapValue(wMapIndex).X Is Nothing) Then
			wUsedPointsX = sMap(wMapIndex).sMaxParCount.X + 1
            Do While wUsedPointsX > 1 And fMapValue(wMapIndex).X(wUsedPointsX - 1) = fMapValue(wMapIndex).fXDefaultValue
                wUsedPointsX = wUsedPointsX - 1
            Loop
		End If
	End Function

	''' <summary>
	''' Same count for Y into wUsedPointsY. The guard tests the X array, not the Y array.
	''' </summary>
	Private Function GetUsedPointsY()
		GetUsedPointsY = Nothing

		If Not (fMapValue(wMapIndex).X Is Nothing) Then
			wUsedPointsY = sMap(wMapIndex).sMaxParCount.Y + 1
            Do While wUsedPointsY > 1 And fMapValue(wMapIndex).Y(wUsedPointsY - 1) = fMapValue(wMapIndex).fYDefaultValue
                wUsedPointsY = wUsedPointsY - 1
            Loop
		End If
	End Function
#End Region

#Region "Chrt3D"
	Private Sub Chrt3D_KeyDown(sender As Object, e As KeyEventArgs) Handles Chrt3D.KeyDown
		If e.KeyCode = Keys.R Then
			' The R key resets the map view, like the default-map button.
			DefaultMap()
		End If
	End Sub

	''' <summary>
	''' Matches a chart data point against the grid headers. Graph(0) and Graph(1) give the chart's
	''' X and Y axis ranges. A point on an axis extreme is accepted only when the first or last used
	''' header cell holds exactly that extreme, and rowInd/colInd are then set to 1 or the used
	''' count. A point off every extreme is always accepted. z is not read.
	''' </summary>
	Private Function CheckPointsInTable(x As Single, y As Single, z As Single, ByRef rowInd As Integer, ByRef colInd As Integer) As Boolean
		Dim bPointsInTable As Boolean = False
		Dim bFindYMin As Boolean = False
		Dim bFindYMax As Boolean = False
		Dim bFindXMin As Boolean = False
		Dim bFindXMax As Boolean = False
		Dim X_min, X_max As Single
		Dim Y_min, Y_max As Single
		Dim rowCandidate As Integer = 0
		Dim colCandidate As Integer = 0

		X_min = Graph(0).g_min
		X_max = Graph(0).g_max
		Y_min = Graph(1).g_min
		Y_max = Graph(1).g_max

		' Incoming indices beyond the used points are rejected before any header comparison.
		If colInd > wUsedPointsX Then
			CheckPointsInTable = False
			Exit Function
		End If

		If rowInd > wUsedPointsY Then
			CheckPointsInTable = False
			Exit Function
		End If

		' Matching extremes shift the incoming indices by one, from 0-based point indices to grid
		' positions past the header. The corner cases below then overwrite them with exact grid
		' positions.
		If FlxGrd.Item(0, 1) = X_min Then
			bFindXMin = True
			colInd += 1
		End If

		If FlxGrd.Item(1, 0) = Y_min Then
			If wUsedPointsY > 1 Then
				rowInd += 1
			End If

			bFindYMin = True
		End If

		If FlxGrd.Item(0, wUsedPointsX) = X_max Then
			bFindXMax = True
		End If

		If FlxGrd.Item(wUsedPointsY, 0) = Y_max Then
			bFindYMax = True
		End If

		If x = X_min And bFindXMin Then
			If y = Y_min And bFindYMin Then
				rowInd = 1
				colInd = 1
				bPointsInTable = True
			End If

			If y = Y_max And bFindYMax Then
				rowInd = wUsedPointsY
				colInd = 1
				bPointsInTable = True
			End If

			If y <> Y_min And y <> Y_max Then
				colInd = 1
				bPointsInTable = True
			End If
		End If

		' Example: with 4 used X points, x = X_max and header (0,4) equal to X_max, and y = Y_min
		' with header (1,0) equal to Y_min, the result is rowInd 1, colInd 4, True.
		If x = X_max And bFindXMax Then
			If y = Y_min And bFindYMin Then
				rowInd = 1
				colInd = wUsedPointsX
				bPointsInTable = True
			End If

			If y = Y_max And bFindYMax Then
				rowInd = wUsedPointsY
				colInd = wUsedPointsX
				bPointsInTable = True
			End If

			If y <> Y_min And y <> Y_max Then
				colInd = wUsedPointsX
				bPointsInTable = True
			End If
		End If

		If y = Y_min And bFindYMin And x <> X_min And x <> X_max Then
			rowInd = 1
			bPointsInTable = True
		End If

		If y = Y_max And bFindYMax And x <> X_min And x <> X_max Then
			rowInd = wUsedPointsY
			bPointsInTable = True
		End If

		If x <> X_min And x <> X_max And y <> Y_min And y <> Y_max Then
			bPointsInTable = True
		End If

		CheckPointsInTable = bPointsInTable
	End Function

	Private Sub Chrt3D_MouseUp(sender As Object, e As MouseEventArgs) Handles Chrt3D.MouseUp
		bRotate = False
	End Sub

	Private Sub Chrt3D_MouseMove(sender As Object, e As MouseEventArgs) Handles Chrt3D.MouseMove
		Dim x, y, z As Single

		' Hover tracking pauses while the current point is shown, during rotation and while the
		' form is being set up or updated. Positions outside the plot give False and are ignored,
		' and any exception is swallowed.
		If bShowCurrentPoint Or bRotate Or bMapFormInit Or bMapFormActualize Then Exit Sub

		Try
			If Chrt3D.ChartGroups(0).ChartData.CoordToDataCoord(e.X, e.Y, x, y, z) = True Then
				pt3D.X = x
				pt3D.Y = y
				pt3D.Z = z
				Chrt3D.Refresh()
			End If
		Catch ex As Exception
		End Try
	End Sub

	Private Sub Paint3DCursor()
	End Sub

	Private Sub cmdRotate_MouseDown(sender As Object, e As MouseEventArgs) Handles cmdRotate.MouseDown
		' A right click stops rotating, re-enables printing and returns the view to a fixed
		' default orientation, scale and size.
		If e.Button = MouseButtons.Right Then
			bRotate = False
			cmdPrint.Enabled = True
			tmrRotate.Enabled = False

			Chrt3D.ChartArea.View.RotationX = 79
			Chrt3D.ChartArea.View.RotationZ = 148
			Chrt3D.ChartArea.View.RotationY = 0
			Chrt3D.ChartArea.View.ViewportScale = 1
			Chrt3D.ChartArea.View.ViewportHorizontalShift = 0
			Chrt3D.ChartArea.View.ViewportVerticalShift = 0.04
			Chrt3D.ChartArea.Size = Chrt3D.Size
			Chrt3D.ChartArea.View.XScale = 2
			Chrt3D.ChartArea.View.YScale = 1
		End If
	End Sub
#End Region

	Private Sub FlxGrd_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxGrd.AfterEdit
		Dim FlxGrd As C1FlexGrid = CType(sender, C1FlexGrid)

		If FlxGrd.Focused Then
			FlxGrd.HighLight = HighLightEnum.Always
		Else
			FlxGrd.HighLight = HighLightEnum.Never
		End If
	End Sub

	Private Sub FlxGrd_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxGrd.BeforeRowColChange
		' Cancels any selection whose left column is 0 and bottom row is 0, that is one reaching
		' the "Y / X" corner cell.
		If e.NewRange.LeftCol = 0 And e.NewRange.BottomRow = 0 Then
			e.Cancel = True
		Else
		End If
	End Sub

	Private Sub FlxGrd_BeforeMouseDown(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlxGrd.BeforeMouseDown
		Try
			Dim FlxGrd As C1FlexGrid = CType(sender, C1FlexGrid)

			If FlxGrd.HitTest(e.X, e.Y).Row = 0 And FlxGrd.HitTest(e.X, e.Y).Column = 0 Then
				e.Cancel = True
				Exit Sub
			End If

			' The cell's style name from GetNextIndex decides: read-only styles cancel the click,
			' editable ones open the editor directly. The grid's own mouse handling is cancelled
			' in every listed case.
			Select Case FlxGrd.GetCellStyle(FlxGrd.HitTest(e.X, e.Y).Row, FlxGrd.HitTest(e.X, e.Y).Column).Name
				Case "Textstyle"
					e.Cancel = True
				Case "TextstyleFF"
					e.Cancel = True
				Case "TextstyleF"
					FlxGrd.StartEditing(FlxGrd.HitTest(e.X, e.Y).Row, FlxGrd.HitTest(e.X, e.Y).Column)
					e.Cancel = True
				Case "Normal"
					FlxGrd.StartEditing(FlxGrd.HitTest(e.X, e.Y).Row, FlxGrd.HitTest(e.X, e.Y).Column)
					e.Cancel = True
			End Select
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Private Sub FlxGrd_LeaveEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxGrd.LeaveEdit
		' Leaving the editor is treated as pressing Enter, so a typed value is committed the same
		' way as with the key.
		FlxGrd_KeyDownEdit(FlxGrd, New C1.Win.C1FlexGrid.KeyEditEventArgs(e.Row, e.Col, New KeyEventArgs(Keys.Enter)))
		bFlxGrdOut = True
	End Sub

	Private Sub FlxGrd_GotFocus(sender As Object, e As EventArgs) Handles FlxGrd.GotFocus
		Dim FlxGrd As C1FlexGrid = CType(sender, C1FlexGrid)

		FlxGrd.HighLight = HighLightEnum.Always
	End Sub

	Private Sub FlxGrd_LostFocus(sender As Object, e As EventArgs) Handles FlxGrd.LostFocus
		Dim FlxGrd As C1FlexGrid = CType(sender, C1FlexGrid)

		FlxGrd.HighLight = HighLightEnum.Never
		bFlxGrdOut = False
	End Sub

	Private Sub FlxGrd_StartEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxGrd.StartEdit
		' A row-0 header cell selects X point wSelectIndex for the insert and delete buttons.
		' Insert is offered when the cell is not in the last grid column or still holds the
		' default, and CheckInsert gives the final answer.
		If e.Row = 0 And e.Col > 0 Then
			cmdDelete.Enabled = True
			bSelectXorY = True
			wSelectIndex = e.Col - 1
			If FlxGrd.Col < FlxGrd.Cols.Count - 1 Or fMapValue(wMapIndex).X(wSelectIndex) = fMapValue(wMapIndex).fXDefaultValue Then
				cmdInsert.Enabled = CheckInsert()
			Else
				cmdInsert.Enabled = False
			End If
		End If

		' The column-0 header cell does the same for Y, with bSelectXorY False.
		If e.Col = 0 And e.Row > 0 Then
			cmdDelete.Enabled = True
			bSelectXorY = False
			wSelectIndex = e.Row - 1
			If FlxGrd.Row < FlxGrd.Rows.Count - 1 Or fMapValue(wMapIndex).Y(wSelectIndex) = fMapValue(wMapIndex).fYDefaultValue Then
				cmdInsert.Enabled = CheckInsert()
			Else
				cmdInsert.Enabled = False
			End If
		End If

		If e.Row > 0 And e.Col > 0 Then
			cmdInsert.Enabled = False
			cmdDelete.Enabled = False
		End If
	End Sub

	Private Sub FlxGrd_KeyPressEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles FlxGrd.KeyPressEdit
		Dim flxSender As C1FlexGrid = CType(sender, C1FlexGrid)
		Dim wResult As Short
		Dim tbx As Control = flxSender.Editor
		Dim txtBoxEditor As TextBox = CType(tbx, TextBox)

		' Each key is checked against the parameter number of the axis being edited (X for the
		' header row, Y for the header column, Z for values); a result of 0 discards the key.
		If FlxGrd.Row = 0 Then
			wResult = GetKeyParValue(Asc(e.KeyChar), txtBoxEditor.Text, txtBoxEditor.SelectionStart, txtBoxEditor.SelectionLength, sMap(wMapIndex).sParam.X(0))
		ElseIf FlxGrd.Col = 0 Then
			wResult = GetKeyParValue(Asc(e.KeyChar), txtBoxEditor.Text, txtBoxEditor.SelectionStart, txtBoxEditor.SelectionLength, sMap(wMapIndex).sParam.Y(0))
		Else
			wResult = GetKeyParValue(Asc(e.KeyChar), txtBoxEditor.Text, txtBoxEditor.SelectionStart, txtBoxEditor.SelectionLength, sMap(wMapIndex).sParam.Z(0))
		End If

		If wResult = 0 Then
			e.Handled = True
		End If
	End Sub

	Private Sub cmdDefaultMap_Click(sender As Object, e As EventArgs) Handles cmdDefaultMap.Click
		DefaultMap()
	End Sub

#Region "Handlers: table entry, limits, activation, save, instruments, 3D view"
	''' <summary>
	''' Map table: Enter takes the typed value for the cell (row 0 the X axis points, column 0 the Y
	''' axis points, the other cells Z), marks the map changed and sends it at once when direct
	''' sending is on; Escape shows the held value again.
	''' </summary>
	Private Sub FlxGrd_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles FlxGrd.KeyDownEdit
		Dim tb As TextBox = TryCast(FlxGrd.Editor, TextBox)
		' When the editor is not a TextBox, as can happen when called from LeaveEdit, the cell's
		' current text is used instead.
		Dim sText As String = If(tb IsNot Nothing, tb.Text, CStr(FlxGrd(e.Row, e.Col)))
		If (e.Row = 0 And e.Col = 0) Or fMapValue Is Nothing Then Exit Sub
		With fMapValue(wMapIndex)
			If e.KeyCode = Keys.Enter AndAlso IsNumeric(sText) Then
				Dim fValue As Double = TextToDouble(sText)
				' Grid positions map to array indices minus one, and Z is indexed X first. For
				' example, Enter in row 2, column 3 writes z(2, 1). Indices past the array bounds,
				' or an axis that may not be changed, leave the method without any change.
				If e.Row = 0 Then
					If Not sMap(wMapIndex).bChangeXAllowed OrElse e.Col - 1 > UBound(.X) Then Exit Sub
					.X(e.Col - 1) = fValue
				ElseIf e.Col = 0 Then
					If Not sMap(wMapIndex).bChangeYAllowed OrElse e.Row - 1 > UBound(.Y) Then Exit Sub
					.Y(e.Row - 1) = fValue
				Else
					If Not sMap(wMapIndex).bChangeZAllowed OrElse e.Col - 1 > UBound(.z, 1) OrElse e.Row - 1 > UBound(.z, 2) Then Exit Sub
					.z(e.Col - 1, e.Row - 1) = fValue
				End If
				.bValuesChanged = True
				If .bValuesDirectToGov Then
					SendData()
				Else
					cmdSendData.Enabled = True
				End If
				FlxGrd(e.Row, e.Col) = sText
				PaintMapNew()
			ElseIf e.KeyCode = Keys.Escape Then
				' Escape puts the cell's stored text back into the editor and keeps the grid from
				' handling the key further.
				If tb IsNot Nothing Then tb.Text = CStr(FlxGrd(e.Row, e.Col))
				e.Handled = True
			End If
		End With
	End Sub

	''' <summary>
	''' The limit boxes take a number; Enter keeps it when the lower limit stays below the upper one
	''' of the same index, else shows the held value.
	''' </summary>
	Private Sub txtMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		Dim Index As Short = txtMin.GetIndex(eventSender)
		' When NumericKeyPress reports a finished entry, the value is checked against the partner
		' box of the same index. If the other array is shorter there is no partner and only the
		' numeric check applies.
		If NumericKeyPress(txtMin(Index), eventArgs) Then CommitLimit(txtMin(Index), If(Index < txtMax.Count, txtMax(Index), Nothing), True)
	End Sub

	Private Sub txtMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		Dim Index As Short = txtMax.GetIndex(eventSender)
		If NumericKeyPress(txtMax(Index), eventArgs) Then CommitLimit(txtMax(Index), If(Index < txtMin.Count, txtMin(Index), Nothing), False)
	End Sub

	Private Sub txtMin_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
		Dim Index As Short = txtMin.GetIndex(eventSender)
		' Enter is left to the KeyPress handler; other keys that StepKeyDown accepts (it reports
		' True) are committed at once.
		If eventArgs.KeyCode <> Keys.Enter AndAlso StepKeyDown(txtMin(Index), eventArgs, GetValueStep(eventArgs, False)) Then CommitLimit(txtMin(Index), If(Index < txtMax.Count, txtMax(Index), Nothing), True)
	End Sub

	Private Sub txtMax_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
		Dim Index As Short = txtMax.GetIndex(eventSender)
		If eventArgs.KeyCode <> Keys.Enter AndAlso StepKeyDown(txtMax(Index), eventArgs, GetValueStep(eventArgs, False)) Then CommitLimit(txtMax(Index), If(Index < txtMin.Count, txtMin(Index), Nothing), False)
	End Sub

	''' <summary>
	''' Tag holds the last accepted text. The comparison is strict, so equal limits are rejected.
	''' For example, a lower limit of 10 against an upper limit of 5 reverts to the Tag text.
	''' Without a Tag, an invalid entry stays in the box.
	''' </summary>
	Private Sub CommitLimit(ByVal oBox As TextBox, ByVal oOther As TextBox, ByVal bLower As Boolean)
		Dim bValid As Boolean = IsNumeric(oBox.Text)
		If bValid AndAlso oOther IsNot Nothing AndAlso IsNumeric(oOther.Text) Then
			bValid = If(bLower, TextToDouble(oBox.Text) < TextToDouble(oOther.Text), TextToDouble(oBox.Text) > TextToDouble(oOther.Text))
		End If
		If bValid Then
			oBox.Tag = oBox.Text
			PaintMapNew()
		ElseIf oBox.Tag IsNot Nothing Then
			oBox.Text = CStr(oBox.Tag)
		End If
		oBox.SelectAll()
	End Sub

	''' <summary>
	''' Switches the map's activation parameter on or off.
	''' </summary>
	Private Sub chkActivateMap_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkActivateMap.CheckStateChanged
		' Ignores changes made while the form loads or is set up, so only user clicks write the
		' parameter. A parameter number of 0 means the map has none.
		If Not bFormIsLoaded Or bMapFormInit Then Exit Sub
		If sMap(wMapIndex).lActivateParam <> 0 Then
			SetValue(sMap(wMapIndex).lActivateParam, If(chkActivateMap.CheckState = CheckState.Checked, 1, 0), Me.Handle.ToInt32)
		End If
	End Sub

	''' <summary>
	''' Sends changed values and stores them in the unit.
	''' </summary>
	Private Sub cmdSaveData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveData.Click
		' Sends only if values changed; the store call runs only while online.
		If fMapValue(wMapIndex).bValuesChanged Then SendData()
		If bOnline Then SaveParameter(True)
	End Sub

	''' <summary>
	''' Reads the instruments' parameters while online and moves the pointers; the 3D view follows
	''' the working point while it is shown.
	''' </summary>
	Private Sub tmr3DMap_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmr3DMap.Tick
		If Not bOnline Or bMapFormInit Then Exit Sub
		If wInstrumentActiv >= 0 Then
		With sInstrument(wInstrumentActiv)
			If .lNumber Is Nothing Then Exit Sub
			' For each of the two slots, a parameter number not found in the list (index below 0)
			' leaves the old value and display untouched. Invalidating the display makes
			' picDisplay_Paint redraw it.
			For i As Short = 0 To 1
				If .bNumerExist(i) Then
					Dim lIndex As Integer = GetParamIndexByNumber(.lNumber(i))
					If lIndex >= 0 Then
						.fValue(i) = sParams(lIndex).fValue
						PaintZeiger(i)
						picDisplay(i).Invalidate()
					End If
				End If
			Next
		End With
		End If
		If bShowCurrentPoint Then Chrt3D.Invalidate()
	End Sub

	Private Sub Chrt3D_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Chrt3D.Paint
		If bMapFormInit Or bRotate Then Exit Sub
		Paint3DCursor()
		' With corner points on, draws a 7x7 black square centred on each used grid point's
		' projected position. The loop bounds come from wUsedPointsX/Y, so GetUsedPointsX/Y must
		' have run for the current map.
		If Not chkCornerPoints.Checked Then Exit Sub
		' The map's points marked on the chart
		Dim px, py As Integer
		With fMapValue(wMapIndex)
			For ix As Integer = 0 To wUsedPointsX - 1
				For iy As Integer = 0 To wUsedPointsY - 1
					If Chrt3D.ChartGroups(0).ChartData.DataCoordToCoord(.X(ix), .Y(iy), .z(ix, iy), px, py) Then e.Graphics.FillRectangle(Brushes.Black, px - 3, py - 3, 7, 7)
				Next
			Next
		End With
	End Sub

	''' <summary>
	''' Numeric display of instrument value i.
	''' </summary>
	Private Sub picDisplay_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
		' Nothing is drawn without an active instrument, or for a slot whose parameter does not
		' exist.
		Dim Index As Short = picDisplay.GetIndex(CType(sender, PictureBox))
		If wInstrumentActiv < 0 Then Exit Sub
		With sInstrument(wInstrumentActiv)
			If .fValue Is Nothing OrElse Index > UBound(.fValue) OrElse Not .bNumerExist(Index) Then Exit Sub
			Dim lIndex As Integer = GetParamIndexByNumber(.lNumber(Index))
			' A parameter found in the list is formatted by its own rules; otherwise the raw
			' number is shown, and either text is drawn digit by digit.
			Dim sValue As String = If(lIndex >= 0, GetParamFormat(lIndex, .fValue(Index), False), CStr(.fValue(Index)))
			NumericDisplay(e.Graphics, sValue, Index)
		End With
	End Sub
#End Region

End Class
