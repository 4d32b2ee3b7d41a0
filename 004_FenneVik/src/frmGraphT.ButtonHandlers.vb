' Button and mouse handlers for the time-graph form. StartStop switches plotting on and off.
' Stopping saves the paint position, shows a horizontal scrollbar sized to the saved time and
' shows grid column 7. Starting hides the scrollbar, resets the X range to one time base and drops
' any recorder display. The clear, close and options buttons only set flags. Printing first stops
' a running graph, then builds a preview report with the communication timeout switched off and
' back on.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1ScrollBar

Partial Friend Class frmGraphT
	Inherits HwParameters.BasicForm

	Private Sub StartStop()
		Try
			Call LockWindowUpdate(Me.Handle.ToInt32)

			Dim lMax As Integer

			If bGrafikStart Then
				bGrafikStart = False

				' Converts the current X pixel position to milliseconds.
				fPaintPosTime = fXNew * fTPix / 1000 'in ms

				' Int floors the position to a whole multiple of wTimeBase, e.g. 2500 with a base
				' of 1000 gives 2000.
				fPaintTimeOffset = Int(fPaintPosTime / wTimeBase) * wTimeBase

				'neu: Max und LargeChange setzen für Scrollbar
				If Not HScrollGraph.Visible Then
					' The scrollbar appears only if the saved time covers at least one time base.
					If fSaveTime / 1000 >= wTimeBase Then
						HScrollGraph.Enabled = True
						HScrollGraph.Visible = True
						picHScrollGraph.Visible = True
						' The scroll range counts grid steps over the whole time bases saved, e.g.
						' fSaveTime 5500, wTimeBase 2, fGridDelta 0.5: Int(2.75)=2, so 4 / 0.5 =
						' 8.
						lMax = Int(fSaveTime / 1000 / wTimeBase) * wTimeBase / fGridDelta
						If lMax > Integer.MaxValue Then lMax = Integer.MaxValue
						HScrollGraph.Maximum = lMax
						' A page is half the grid steps in one time base, capped at Maximum; with
						' the numbers above, Int(4.5) / 2 = 2.
						HScrollGraph.LargeChange = Int(wTimeBase / fGridDelta + 0.5) / 2
						If HScrollGraph.LargeChange > HScrollGraph.Maximum Then HScrollGraph.LargeChange = HScrollGraph.Maximum
						' Records any difference between the requested and the accepted Maximum.
						fDeltaScroll = HScrollGraph.Maximum - lMax
						'weil schon in bGraphNewZoom biss zum Ende gezoomt wird, muß Value<Max gelten:
						HScrollGraph.Maximum = HScrollGraph.Maximum + HScrollGraph.LargeChange - 1
						' Scrolls to the end of the saved data; in the example Maximum is then 8 +
						' 2 - 1 = 9 and Value is 8.
						HScrollGraph.Value = lMax
					End If
				End If

				bGraphNewPaint = False
				cmdStart.Text = sLanguage(13)
				bMouseInit = True
				FlxParams.Cols(7).Visible = True
				Call SetSizeFormular()
			Else
				If bGraphParamInit Then
					Call CrosshairOnOff(False)

					Call PicZoomOff()

					bGrafikStart = True
					bSavePosInit = True

					' Moves the last X position forward by 2 and sets bGraphInit, unless it is 0
					' or within one pixel of fGraphXmax.
					If fXOld <> 0 And fXOld < fGraphXmax - 1 Then
						fXOld = fXOld + 2
						bGraphInit = True
					End If

					cmdStart.Text = sLanguage(14)
					fXStart = 0
					fXEnd = wTimeBase
					picScalaX.Refresh()

					'neu: Scrollbar verstecken
					HScrollGraph.Enabled = False
					HScrollGraph.Visible = False
					picHScrollGraph.Visible = False
					HScrollGraph.Maximum = 1
					HScrollGraph.Value = HScrollGraph.Maximum
					fDeltaScroll = 0

					bShowEvents = False

					' Restarting after showing recorder data clears the graph and sets lAktSavePos
					' to -1, which makes cmdPrint do nothing. Otherwise, when fXOld is 0, the
					' picture is blanked and the grid repainted.
					If bRecorderDataShow Then
						Call CheckParamSets()
						Call ClearGraph()
						picScalaY.Refresh()
						lAktSavePos = -1
						bSetInit = False

						bRecorderDataShow = False

						FlxParams.DropMode = C1.Win.C1FlexGrid.DropModeEnum.Automatic
					ElseIf fXOld = 0 Then
						picGraph2.Graphics.Clear(picGraph2.BackColor)
						picGraph2.Refresh()
						Call PaintGrid()
					End If

					bPicPaint = False
					FlxParams.Cols(7).Visible = False
					Call SetSizeFormular()
				End If
			End If

			' Both branches end here: event scrolling is reinitialised and the command flags are
			' cleared.
			Call InitEventsScroll(True)

			bCmdStartStop = False

			bStartGraphWithComm = False
			bEcuTestRecordGraphT = False
			Call LockWindowUpdate(0)
		Catch ex As Exception
			' Window updates are unlocked on the error path as well, so a failure does not leave
			' the form frozen.
			Call LockWindowUpdate(0)
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Public Sub ZoomMouseMove(xZoom As Double, yZoom As Double)
		Try
			' Keeps the crosshair 5 pixels inside picZoom, e.g. width 200 and x 198 give 195.
			If xZoom > picZoom.ClientRectangle.Width - 5 Then
				xZoom = picZoom.ClientRectangle.Width - 5
			End If

			If xZoom < 5 Then
				xZoom = 5
			End If

			If yZoom > picZoom.ClientRectangle.Height - 5 Then
				yZoom = picZoom.ClientRectangle.Height - 5
			End If

			If yZoom < 5 Then
				yZoom = 5
			End If

			picVerticalHair.Left = picZoom.Left + xZoom
			picHorizontalHair.Top = picZoom.Top + yZoom

			fMouseOldX = xZoom
			fMouseOldY = yZoom

			Call picScalaY.Refresh()
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
                                                                                                      cmdClear.Click
		bCmdClear = True
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
                                                                                                      cmdClose.Click
		bGraphEnd = True
	End Sub

	''' <summary>
	''' Returns True only when the user confirms with OK and the chosen colour differs from the
	''' stored one. The colour is stored in OLE form.
	''' </summary>
	Private Function ChangeCurveColor(ByRef Index As Short) As Boolean

		' Showing the dialog

		Dim dlg As New ColorDialog()

		Try
			ChangeCurveColor = False

			With dlg
				.Color = ColorFromOle(sGraph(Index).lColor)

				bModalWindowActive = True

				' A closed parameter window (disposed, still in gfrmParametrizing) owns no dialog.
				If .ShowDialog(If(bParametrizingActive, gfrmParametrizing, Nothing)) = Windows.Forms.DialogResult.OK Then
					If sGraph(Index).lColor <> System.Drawing.ColorTranslator.ToOle(.Color) Then
						sGraph(Index).lColor = System.Drawing.ColorTranslator.ToOle(.Color)
						ChangeCurveColor = True
					End If
				End If
			End With

		Catch ex As Exception
			MessageBox.Show(ex.ToString)
			GlobalErrorHandler()
		Finally
			dlg.Dispose()
			' Recomputes the modal flag instead of clearing it, since other modal forms may still
			' be open.
			bModalWindowActive = isModalFormsOpened()
		End Try
	End Function

	Private Sub cmdOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
                                                                                                      cmdOptions.Click
		Try
			' While the recorder runs, the user must confirm. No aborts; Yes sets bRecorderToggle.
			If bRecorderOn Then
				If NORROLIXMsgBox(sLanguage(1096), MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, sLanguage(166), -1) = MsgBoxResult.No Then
					Exit Sub
				Else
					bRecorderToggle = True
				End If
			End If

			bCmdOptions = True

			' Current data is marked for saving only when a save position exists.
			bSaveCurrentData = IIf(lAktSavePos = -1, False, True)
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _
                                                                             cmdPrint.Click
		' Without a save position there is nothing to print; a running graph is stopped first.
		If lAktSavePos = -1 Then Exit Sub

		If bGrafikStart Then
			Call StartStop()
		End If

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		CurveTPrint()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub CurveTPrint(Optional bCopyToClipboard As Boolean = False)
		Dim prtDocumentTmp As C1.C1Preview.C1PrintDocument
		Dim frmPrint As frmPrint
		Dim bTimeout As Boolean

		prtDocumentTmp = New C1.C1Preview.C1PrintDocument 'Druckvorschau immer auszugeben, kein Bild übergeben

		' The timeout flag is False while the report is built and True again afterwards.
		bTimeout = False
		Call CommChangeTimeOut(bTimeout)

		Call MakeReport(prtDocumentTmp, RecorderPrintType.ePrintPreview)

		bTimeout = True
		Call CommChangeTimeOut(bTimeout)
		' The selected recorder entry's description goes into the print form only while recorder
		' data is shown.
		frmPrint = New frmPrint(prtDocumentTmp, 2, 1, String.Empty, If(bRecorderDataShow, sRecorderT.sInfo(sRecorderT.wRecSelect).sDescription, String.Empty))
		MainModule.ShowModalWindow(frmPrint)
	End Sub

End Class
