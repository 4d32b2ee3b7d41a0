' Handles keyboard, text box focus, file drag-and-drop and toolstrip events for the database
' viewer form. Escape cancels a series drag and puts the axes and the parameter grid back; other
' keys go to GlobalKeyHandler and, while hLockClient is set, are also posted to the main form.
' Dropped files are loaded through tmrInit, converted first, or passed to FileDrop. Changing the
' time base unit recomputes the factor, clamps the time base, rebuilds the charts and rescales
' annotation and cursor X positions.
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.Views.ViewXY
Imports LightningChartLib.WinForms.Charting.Ticks
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports LightningChartLib.WinForms.Charting.Annotations
Imports LightningChartLib.WinForms.Charting.Fills
Imports LightningChartLib.WinForms.Charting.ImageHandler
Imports System.Threading
Imports System.Linq
Imports System.Math
Imports System.Security.Cryptography
Imports ScintillaNET
Imports System.IO
Imports System.Data.SQLite
Imports System.Runtime.InteropServices.ComTypes

Partial Class frmDBViewer
	Inherits System.Windows.Forms.Form

#Region "Resource declaration"

	'Display Parameters
	
	'next variables indicates that XXXX = method 0 <> method 1 is used:

	'Data Base Parameters


	' variables for dragserie on chartenvironment
#End Region

#Region "General events"

	Private Sub frmDBViewer_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Try
			Select Case e.KeyCode

				Case Keys.Escape ' escape curve scroll
					' Escape does nothing unless a drag is in progress.
					If bDragSeries Then
						If bDragSeriesGrouping Then
							' BeginUpdate here and EndUpdate below batch the axis reassignments
							' into one redraw per chart.
							lnChartMain.BeginUpdate()
							lnChartRange.BeginUpdate()

							' Covers every parameter series of the dragged series' record, from
							' lParamsStart to lParamsStart + lParamsCount - 1 (start 4, count 3
							' gives series 4, 5 and 6), and puts each back on X axis 0 in both
							' charts.
							For lCurriParam As Integer = sRecordInfo(sGraph(lDragSeriesIndex).lRecIndex).lParamsStart To sRecordInfo(sGraph(lDragSeriesIndex).lRecIndex).lParamsStart + sRecordInfo(sGraph(lDragSeriesIndex).lRecIndex).lParamsCount - 1
								lnChartMain.ViewXY.PointLineSeries(lCurriParam).AssignXAxisIndex = 0
								lnChartRange.ViewXY.PointLineSeries(lCurriParam).AssignXAxisIndex = 0
							Next

							lnChartMain.EndUpdate()
							lnChartRange.EndUpdate()

						Else
							With sGraph(lDragSeriesIndex)
								' Max is set before Min is overwritten so the span is kept: min
								' 10, max 30 and origin 5 give max 25, min 5.
								.fGraphMax = fDragSeriesGraphMinOrigin + (.fGraphMax - .fGraphMin)
								.fGraphMin = fDragSeriesGraphMinOrigin

								lnChartMain.ViewXY.YAxes(lDragSeriesIndex).SetRange(.fGraphMin, .fGraphMax)

								flxParams(lDragSeriesFlexGridIndex, "Min") = GetGraphFormat(lDragSeriesIndex, .fGraphMin)
								' When bMinOffsetOrMinMax is set, the Max column shows the span
								' (max minus min) instead of the absolute maximum.
								If bMinOffsetOrMinMax Then
									flxParams(lDragSeriesFlexGridIndex, "Max") = GetGraphFormat(lDragSeriesIndex, .fGraphMax - .fGraphMin)
								Else
									flxParams(lDragSeriesFlexGridIndex, "Max") = GetGraphFormat(lDragSeriesIndex, .fGraphMax)
								End If
							End With
							flxParams.Refresh()
						End If
						lnChartMain.ViewXY.LineSeriesCursors(0).Visible = True
						' The range chart's cursor is only shown again outside XY chart mode.
						If bXYChartMode = False Then lnChartRange.ViewXY.LineSeriesCursors(0).Visible = True

						lnChartMain.ViewXY.ConstantLines(0).Visible = True
						lnChartMain.ViewXY.Annotations(0).Visible = True

						lnChartMain.Cursor = MouseCursors.Default
						ShowCursor(False)
						bDragSeries = False
					End If

				Case Keys.C

				Case Else
					Call GlobalKeyHandler(e, Me)

			End Select
			' This second Select runs for every key, Escape included. Arrow keys are never
			' forwarded; &H100 is the Windows WM_KEYDOWN message.
			Select Case e.KeyCode
				Case Keys.Left, Keys.Right, Keys.Up, Keys.Down
				Case Else
					If hLockClient Then Call PostMessage(gfrmMain.Handle.ToInt32(), &H100, e.KeyCode, 0)
			End Select

		Catch ex As Exception
			' Any exception is shown to the user instead of propagating out of the key handler.
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

#End Region

#Region "Textbox handling"
	Private Sub txtBox_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisplayStart.Enter, txtTimeBase.Enter
		Try
			' BeginInvoke queues SelectAll to run after the Enter event has finished. The cast
			' assumes both handled controls are Scintilla editors.
			BeginInvoke(Sub()
							CType(sender, ScintillaNET.Scintilla).SelectAll()
						End Sub)
		Catch ex As Exception
			MessageBox.Show(ex.ToString())
		End Try

	End Sub

	Private Sub txtTimeBase_Leave(sender As Object, e As EventArgs) Handles txtTimeBase.Leave
		If sDB IsNot Nothing Then
			' Leaving the box applies the value as if Enter were pressed, but only while a
			' database is open.
			Call txtTimeBase_KeyPress(sender, New KeyPressEventArgs(Chr(Keys.Enter)))
		End If
	End Sub

	Private Sub txtDisplayStart_Leave(sender As Object, e As EventArgs) Handles txtDisplayStart.Leave
		' Unlike the time base box, this runs without checking sDB.
		Call txtDisplayStart_KeyPress(sender, New KeyPressEventArgs(Chr(Keys.Enter)))
	End Sub

	Private Sub txtComment_Leave(sender As Object, e As EventArgs) Handles txtComment.Leave
		Call SaveUpdateComment()
	End Sub
#End Region

#Region "Dock"
	Private Sub frm_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, flxParams.DragEnter, dtabRecording.DragEnter, dtabInfo.DragEnter, dtTabViews.DragEnter, dtTabMainChart.DragEnter, dtTabRangeChart.DragEnter, dtTabParameter.DragEnter, dtDock.DragEnter, lnChartMain.DragEnter, lnChartRange.DragEnter, txtComment.DragEnter
		' Only file drops are accepted, shown as a copy.
		If e.Data.GetDataPresent(DataFormats.FileDrop) Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If
	End Sub


	Private Sub frm_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop, flxParams.DragDrop, dtabRecording.DragDrop, dtabInfo.DragDrop, dtTabViews.DragDrop, dtTabMainChart.DragDrop, dtTabRangeChart.DragDrop, dtTabParameter.DragDrop, dtDock.DragDrop, lnChartMain.DragDrop, lnChartRange.DragDrop, txtComment.DragDrop
		If e.Data.GetData(DataFormats.FileDrop) IsNot Nothing Then
			Dim Files() As String = e.Data.GetData(DataFormats.FileDrop)

			' Only the first dropped file decides the action, and it must exist on disk.
			If Files IsNot Nothing AndAlso Files.Length > 0 AndAlso System.IO.File.Exists(Files(0)) Then
				Select Case LCase(GetFileExtension(Files(0)))
					Case ".recdb"
						' Dropping the already open database (compared case-insensitively) is
						' ignored. Otherwise the path is stored in sFileDlg(31), and tmrInit is
						' enabled.
						If sDB Is Nothing OrElse (Not LCase(sDB.FileName) = LCase(Files(0))) Then
							sFileDlg(31).sPath = GetPath(Files(0))
							sFileDlg(31).sFileName = GetFilename(Files(0))
							tmrInit.Enabled = True
						End If
					Case ".rec", ".csv"
						' The whole dropped list is converted, and only on success is the record
						' loaded from the path held in sFileDlg(31).
						If ConvertFilesToRecDB(Files, True) Then
							LoadRecord(sFileDlg(31).sPath & sFileDlg(31).sFileName, -1)
						End If
					Case Else
						FileDrop(e)
				End Select
			End If
		End If
	End Sub
#End Region

#Region "Toolstrip events"

	Private Sub udSelectCurve_KeyDown(sender As Object, e As KeyEventArgs) Handles udSelectCurve.KeyDown, udSelectCurve.KeyUp
		' Enter is swallowed on both KeyDown and KeyUp.
		If e.KeyCode = Keys.Enter Then
			e.Handled = True
			e.SuppressKeyPress = True
		End If
	End Sub

	Private Sub cmbxTimeBaseUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTimeBaseUnit.SelectedIndexChanged
		If bDBViewerActive And sDB IsNot Nothing Then
			' Any index without its own case falls back to seconds.
			Select Case cmbTimeBaseUnit.SelectedIndex
				Case eTimeBaseIndex.week
					sTimeBaseUnit = "w"
				Case eTimeBaseIndex.day
					sTimeBaseUnit = "d"
				Case eTimeBaseIndex.hour
					sTimeBaseUnit = "h"
				Case eTimeBaseIndex.minute
					sTimeBaseUnit = "min"
				Case Else
					sTimeBaseUnit = "s"
			End Select

			' The old factor is kept so positions can be rescaled after the factor changes.
			Dim fOldTimeBaseFactor As Double = fTimeBaseFactor

			Dim fMin As Double
			' In real-date mode fTimeBaseFactor is left unchanged, and only the lower limit uses
			' the new unit.
			If bRealDateOrTimeBase Then
				fMin = fTimeBaseMin / 1000 * GetTimeBaseFactor(sTimeBaseUnit)
			Else
				fTimeBaseFactor = GetTimeBaseFactor(sTimeBaseUnit)
				fMin = fTimeBaseMin / 1000 * fTimeBaseFactor
			End If
			Dim bTimeBaseChanged As Boolean
			' With fTimeBaseMin 100 and factor 1, fMin is 0.1. A time base of 0.05 is raised to
			' 0.1 and then, being below 100, to 100.
			If fTimeBase < fMin Then
				fTimeBase = fMin
				If fTimeBase < fTimeBaseMin Then
					fTimeBase = fTimeBaseMin
				End If
				bTimeBaseChanged = True
			Else
				bTimeBaseChanged = False
			End If

			lnChartMain.BeginUpdate()
			lnChartRange.BeginUpdate()

			' The range chart is rebuilt unless all hold: real-date mode, no curve load running
			' and the time base left unchanged.
			If bRealDateOrTimeBase And Not bCurveLoadInProgress And Not bTimeBaseChanged Then
				Call RebuildCharts(False)
			Else
				Call RebuildCharts(True)

			End If

			If Not bRealDateOrTimeBase Then
				' Annotation 0 of the main chart is skipped. Main annotation i pairs with range
				' annotation i - 1. Changing from factor 60 to factor 1 multiplies each X by 60.
				For i = 1 To (lnChartMain.ViewXY.Annotations.Count - 1)
					'includes waiting for sync to dataline (in replay mode)
					lnChartMain.ViewXY.Annotations(i).TargetAxisValues.X = lnChartMain.ViewXY.Annotations(i).TargetAxisValues.X * fOldTimeBaseFactor / fTimeBaseFactor
					lnChartRange.ViewXY.Annotations(i - 1).TargetAxisValues.X = lnChartRange.ViewXY.Annotations(i - 1).TargetAxisValues.X * fOldTimeBaseFactor / fTimeBaseFactor
					' Only annotations with a negative reference series number move their data
					' cursors. The range chart cursor index is offset by 2 from the main chart's.
					If lnChartMain.ViewXY.Annotations(i).Tag.lReferenceSeriesNo < 0 Then
						lnChartMain.ViewXY.LineSeriesCursors(lnChartMain.ViewXY.Annotations(i).Tag.lDataCursorIndex).ValueAtXAxis *= fOldTimeBaseFactor / fTimeBaseFactor
						lnChartRange.ViewXY.LineSeriesCursors(lnChartMain.ViewXY.Annotations(i).Tag.lDataCursorIndex + 2).ValueAtXAxis *= fOldTimeBaseFactor / fTimeBaseFactor
					End If
				Next
			End If


			Call ShowViewStartAndTimeBase()

			lnChartMain.EndUpdate()
			lnChartRange.EndUpdate()
		End If
	End Sub

	Private Sub RebuildCharts(ByVal bWithRangeChart As Boolean)
		Call ShowDisplayRange()
		lblTBUnit.Text = sTimeBaseUnit
		lblDSUnit.Text = sTimeBaseUnit

		' Chart X values are display values divided by the factor: start 120 and time base 60 at
		' factor 60 give 2 to 3.
		Dim fStart As Double = fDisplayStart / fTimeBaseFactor
		Dim fStop As Double = (fDisplayStart + fTimeBase) / fTimeBaseFactor
		Call BuildChart(fStart, fStop, lnChartMain)

		If bWithRangeChart Then
			fStart = fCurveStart / fTimeBaseFactor
			fStop = fCurveEnd / fTimeBaseFactor
			Call BuildChart(fStart, fStop, lnChartRange)
		End If
		' bRangeSelectorUpdate is true only while ShowRangeSelector runs. Its positions are
		' divided by both the factor and fTimeBaseMin.
		bRangeSelectorUpdate = True
		Call ShowRangeSelector(fDisplayStart / (fTimeBaseFactor * fTimeBaseMin), (fDisplayStart + fTimeBase) / (fTimeBaseFactor * fTimeBaseMin))
		bRangeSelectorUpdate = False
	End Sub


	Private Sub udSelectCurve_MouseDown(sender As Object, e As MouseEventArgs) Handles udSelectCurve.MouseDown
		udSelectCurve.Select(0, udSelectCurve.Text.Length)
	End Sub

	Private Sub mnuCopyToClipboard_Click(sender As Object, e As EventArgs) Handles mnuCopyToClipboard.Click
		RenderReport(RecorderPrintType.eClipboard)
	End Sub

	Private Sub mnuSaveSection_Click(sender As Object, e As EventArgs) Handles mnuSaveSection.Click, mnuSaveSectionRange.Click

		Dim dummy As New DummyForm
		Dim SaveFileDialog1 As New SaveFileDialog 'pbSaveToFile
		With SaveFileDialog1

			.InitialDirectory = Definitionen.sFileDlg(31).sPath
			' The suggested name is the current file name up to its last dot, with .recdb
			' appended.
			.FileName = Strings.Left(Definitionen.sFileDlg(31).sFileName, InStrRev(Definitionen.sFileDlg(31).sFileName, ".") - 1) & ".recdb"
			.Filter = sLanguage(2054) & " (*.recdb)|*.recdb"  '"recdb-files (*.recdb)|*.recdb"
			.FilterIndex = 1
			.DefaultExt = "recdb"
			.Title = Definitionen.sLanguage(40)     '"Save File As "
			.CheckPathExists = True
			.CheckFileExists = False
			.OverwritePrompt = False
			' The dialog's owner comes from LoadiniDialog, and SaveiniDialog runs whatever the
			' dialog result.
			Dim resultDlg As DialogResult = .ShowDialog(LoadiniDialog(dummy, .Title))
			SaveiniDialog(dummy)
			If resultDlg = Windows.Forms.DialogResult.OK Then
				Definitionen.sFileDlg(31).sPath = GetPath(.FileName)
				Definitionen.sFileDlg(31).sFileName = GetFilename(.FileName)

				' A new target becomes sRecorderFileName and is copied with CopyCurve(True). The
				' current file is only rewritten, with CopyCurve(False), when the database is
				' writable.
				If sFileDlg(31).sPath + sFileDlg(31).sFileName <> sRecorderFileName Then
					sRecorderFileName = sFileDlg(31).sPath + sFileDlg(31).sFileName
					Call CopyCurve(True)
				Else
					If Not bDataBaseIsReadOnly Then
						Call CopyCurve(False)
					Else
						NORROLIXMsgBox(sLanguage(2387), MsgBoxStyle.Exclamation, sLanguage(2054), -1)           ' Source and target curve cannot be the same
					End If
				End If
			End If
		End With
	End Sub

	''' <summary>
	''' A virtual series is never needed, and a visible one always is. A hidden series is needed
	''' only if it feeds at least one visible virtual series; a hidden series that feeds only hidden
	''' virtual series is not needed.
	''' </summary>
	Private Function IsSeriesNeeded(ByVal lSeriesNo As Integer) As Boolean
		With sGraph(lSeriesNo)
			If .bIsVirtualSeries Then
				IsSeriesNeeded = False
				Exit Function
			End If

			If .bVisible Then
				IsSeriesNeeded = True
				Exit Function
			End If

			If .bUsedByVirtualSeries Then
				IsSeriesNeeded = False
				For Each lVirtualSeries In .lListOfVirtualSeries
					If sGraph(lVirtualSeries).bVisible Then
						IsSeriesNeeded = True
						Exit Function
					End If
				Next
			Else
				IsSeriesNeeded = False
			End If
		End With
	End Function
#End Region


End Class
