' Reads and appends per-revolution crank speed records in a binary .inj file, plots each as
' deviation from its mean against crank angle, and can overlay a tooth-pair filtered curve and a
' trailing moving-average curve. LoadSample is the core step: it seeks to one record, fills
' sSample and the chart arrays, then runs whichever filters are checked, so both filters rely on
' sSample.fInjectSpeed and fAverageSpeed being current. ShowSample and MakeRecFile both go through
' LoadSample; MakeRecFile walks every record and writes a tab-separated .rec summary from the
' analysis results. Right-button presses on the chart turn a relative cross-hair on and off.
Option Strict Off
Option Explicit On
Partial Friend Class frmCrankSpeed
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' VBFixedArray(40) means indices 0 to 40, so 41 elements; the two-dimensional arrays are 2 by
	''' 41. The arrays stay Nothing until Initialize runs, so it must be called before any element
	''' is used.
	''' </summary>
	Private Structure speed_struct
		Dim wSampleSize As Short
		<VBFixedArray(1)> Dim wBufferSize() As Short
		<VBFixedArray(1)> Dim wTeethCount() As Short
		Dim wEvalSize As Short
		<VBFixedArray(1)> Dim wEvalBufferSize() As Short
		<VBFixedArray(1)> Dim wEvalCount() As Short
		<VBFixedArray(40)> Dim fSpeed() As Double
		<VBFixedArray(40)> Dim fEvalSpeed() As Double
		<VBFixedArray(40)> Dim fEvalTicks() As Double
		<VBFixedArray(40)> Dim fSpeedFiltered() As Double
		<VBFixedArray(40)> Dim fTicksFiltered() As Double
		<VBFixedArray(40)> Dim fTicks() As Double
		<VBFixedArray(40)> Dim wTeeth() As Short
		<VBFixedArray(1, 40)> Dim fSpeedVariation(,) As Double
		<VBFixedArray(1, 40)> Dim fTicksVariation(,) As Double
		<VBFixedArray(40)> Dim fTime() As Double
		<VBFixedArray(40)> Dim fVariance() As Double
		Dim fMaxVariance As Double
		Dim fAnaAverage As Double
		Dim fAnaMax As Double
		Dim fAnaPreAverage As Double
		''' <summary>
		''' ReDim without Preserve, so calling this again discards all earlier contents.
		''' </summary>
		Public Sub Initialize()
			ReDim wBufferSize(1)
			ReDim wTeethCount(1)
			ReDim wEvalBufferSize(1)
			ReDim wEvalCount(1)
			ReDim fSpeed(40)
			ReDim fEvalSpeed(40)
			ReDim fEvalTicks(40)
			ReDim fSpeedFiltered(40)
			ReDim fTicksFiltered(40)
			ReDim fTicks(40)
			ReDim wTeeth(40)
			ReDim fSpeedVariation(1, 40)
			ReDim fTicksVariation(1, 40)
			ReDim fTime(40)
			ReDim fVariance(40)
		End Sub
	End Structure
	
	''' <summary>
	''' These arrays have no declared size and must be sized before LoadSample writes to them; the
	''' code here indexes them up to wRevTeethNumber, one slot past the last tooth, for the closing
	''' point.
	''' </summary>
	Private Structure sample_struct
		Dim wRevTeethNumber As Short
		Dim lTimerClock As Integer
		Dim fInjectSpeed() As Double
		Dim fAverageSpeed() As Double
		Dim fToothFilterSpeed() As Double
		Dim lTicks() As Integer
	End Structure
	
	Private Structure Graph_struct
		Dim fParMin As Double
		Dim fParMax As Double
		Dim fGridDelta As Double
		Dim sFormat As String
		Dim fMessRelativOffset As Double
	End Structure
	
	Private Sub LoadSample(ByVal lSample As Integer)
		Dim i As Integer
		Dim fAverage As Double
		Dim wFilenumber As Short
		Dim wTeethNumber As Short
		Dim fSpeed As Double
		Dim wAddDiff As Short
		
		wAddDiff = 0
		wFilenumber = FreeFile()
		FileOpen(wFilenumber, sFileDlg(8).sPath & sFileDlg(8).sFileName, OpenMode.Binary)
		
		'Find Sample
		For i = 1 To lSample - 1
			FileGet(wFilenumber, wTeethNumber)
			' A record is a Short tooth count, a 4-byte Integer clock, then count+1 pairs of a
			' 4-byte Integer tick and an 8-byte Double speed, as SaveSample writes them. After the
			' count is read, skipping 4 + (count+1)*12 bytes lands on the next record; with 60
			' teeth that is 736 bytes.
			Seek(wFilenumber, Seek(wFilenumber) + ((wTeethNumber + 1) * 12) + 4)
		Next i
		
		FileGet(wFilenumber, wTeethNumber)
		' A record with a different tooth count calls InitSpeedExamination before any array is
		' filled.
		If wTeethNumber <> sSample.wRevTeethNumber Then InitSpeedExamination(wTeethNumber)
		
		FileGet(wFilenumber, sSample.lTimerClock)
		
		fAverage = 0
		' Only count pairs are read; the extra stored pair is ignored, and slot count is later set
		' to a copy of slot 0.
		ReDim fchaInjectSpeed(wTeethNumber)
		For i = 0 To wTeethNumber - 1
			FileGet(wFilenumber, sSample.lTicks(i))
			FileGet(wFilenumber, fSpeed)
			' Each speed is stored rotated by wAddDiff teeth, wrapping past wRevTeethNumber to the
			' start; with wAddDiff at 0 the target index is just i.
			If i + wAddDiff >= sSample.wRevTeethNumber Then
				sSample.fInjectSpeed(i + wAddDiff - sSample.wRevTeethNumber) = fSpeed
				fchaInjectSpeed(i + wAddDiff - sSample.wRevTeethNumber) = fSpeed
			Else
				sSample.fInjectSpeed(i + wAddDiff) = fSpeed
				fchaInjectSpeed(i + wAddDiff) = fSpeed
			End If
			' y1 is filled 1-based, so tooth 0 lands in y1(1).
			y1(i + 1) = sSample.fInjectSpeed(i)
			fAverage = fAverage + fSpeed
		Next i
		FileClose(wFilenumber)
		
		fAverageSpeed = fAverage / wTeethNumber
		
		' Second pass turns only the chart copy into deviation from the mean, e.g. speeds 99 and
		' 101 with mean 100 become -1 and 1; sSample.fInjectSpeed keeps absolute values for the
		' filters.
		fAverage = 0
		For i = 0 To wTeethNumber - 1
			If i + wAddDiff >= sSample.wRevTeethNumber Then
				fchaInjectSpeed(i + wAddDiff - sSample.wRevTeethNumber) = fchaInjectSpeed(i + wAddDiff - sSample.wRevTeethNumber) - fAverageSpeed
			Else
				fchaInjectSpeed(i + wAddDiff) = fchaInjectSpeed(i + wAddDiff) - fAverageSpeed
			End If
		Next i
		' Repeating the first point at index count closes the revolution, so the curve ends where
		' it started.
		sSample.fInjectSpeed(wTeethNumber) = sSample.fInjectSpeed(0)
		fchaInjectSpeed(wTeethNumber) = fchaInjectSpeed(0)
		lSampleNo = lSample
		udReload.Value = lSample
		
		chaGraph.ChartGroups(0).ChartData(0).X.CopyDataIn((fCrankAngle))
		chaGraph.ChartGroups(0).ChartData(0).Y.CopyDataIn((fchaInjectSpeed))
		
		' Filters run last because ToothFilter needs the fAverageSpeed computed above.
		If chkToothFilter.CheckState = System.Windows.Forms.CheckState.Checked Then ToothFilter()
		If chkAverageFilter.CheckState = System.Windows.Forms.CheckState.Checked Then AverageFilter(wAverageFilterSize)
		
	End Sub
	
	Private Sub ShowSample(ByVal lSample As Integer)
		LoadSample(lSample)
		lblCurrentSpeed.Text = Format(fAverageSpeed, sGraph(1).sFormat)
		' The graph 1 axis is centred on the sample mean with half-width fSpeedRange.
		sGraphOut.fGraphMax(1) = fAverageSpeed + fSpeedRange
		sGraphOut.fGraphMin(1) = fAverageSpeed - fSpeedRange
		' During animation the filter and sample flags are left unchanged and no repaint is
		' requested.
		If bAnimation = False Then
			bFilterInit = True
			bSpeedSample = True
			PaintGraphNew()
		End If
	End Sub
	
	Private Sub SaveSample()
		Dim i As Short
		Dim wFilenumber As Short
		
		wFilenumber = FreeFile()
		FileOpen(wFilenumber, sFileDlg(8).sPath & sFileDlg(8).sFileName, OpenMode.Binary)
		' LOF + 1 is the 1-based position just past the last byte, so each call appends one
		' record.
		Seek(wFilenumber, LOF(wFilenumber) + 1)
		
		FilePut(wFilenumber, sSample.wRevTeethNumber)
		FilePut(wFilenumber, sSample.lTimerClock)
		' Inclusive bound writes wRevTeethNumber+1 pairs, which the skip arithmetic in LoadSample
		' depends on.
		For i = 0 To sSample.wRevTeethNumber
			FilePut(wFilenumber, sSample.lTicks(i))
			FilePut(wFilenumber, sSample.fInjectSpeed(i))
		Next i
		
		FileClose(wFilenumber)
	End Sub
	
	Function GetDataFilename() As Boolean
		'OpenFileDialoge Files öffnen
		Try
			
			Dim frmDummy As New DummyForm
			Dim dlgSave As New System.Windows.Forms.SaveFileDialog
			With dlgSave
				.FileName = sFileDlg(8).sFileName
				.InitialDirectory = sFileDlg(8).sPath
				
				.Filter = "Injectfiles (*.inj)|*.inj"
				.FilterIndex = 1
				' With both checks off, an existing file is accepted without a prompt and a new
				' name is allowed too.
				.OverwritePrompt = False
				.CheckFileExists = False
				.DefaultExt = "inj"
				.Title = "Dateiname"
				' The dialog owner comes from CMDialog.LoadiniDialog; SaveiniDialog runs on both
				' OK and cancel.
				If .ShowDialog(CMDialog.LoadiniDialog(frmDummy, .Title)) = System.Windows.Forms.DialogResult.OK Then
					Call CMDialog.SaveiniDialog(frmDummy)
					sFileDlg(8).sPath = Files.GetPath(.FileName)
					sFileDlg(8).sFileName = Files.GetFilename(.FileName)
					
					GetDataFilename = True
				Else
					Call CMDialog.SaveiniDialog(frmDummy)
					GetDataFilename = False
				End If
			End With
		Catch excpt As Exception
			' After an exception the function returns its default value, False.
			MessageBox.Show(excpt.ToString)
		End Try
	End Function
	
	Private Sub ToothFilter()
		Dim i As Short
		Dim fOffset As Double
		
		ReDim fchaToothFilterSpeed(sSample.wRevTeethNumber)
		
		' Each tooth is paired with the one half a revolution later, and both get the same offset
		' so the pair mean equals the revolution mean: mean 100, pair 98 and 104 gives offset -1,
		' so 97 and 103.
		For i = 0 To (sSample.wRevTeethNumber / 2) - 1
			fOffset = fAverageSpeed - (sSample.fInjectSpeed(i) + sSample.fInjectSpeed(i + (sSample.wRevTeethNumber / 2))) / 2
			
			sSample.fToothFilterSpeed(i) = sSample.fInjectSpeed(i) + fOffset
			sSample.fToothFilterSpeed((sSample.wRevTeethNumber / 2) + i) = sSample.fInjectSpeed(i + (sSample.wRevTeethNumber / 2)) + fOffset
			
			fchaToothFilterSpeed(i) = sSample.fToothFilterSpeed(i)
			' Unlike series 0, this series holds absolute speeds, not deviations.
			fchaToothFilterSpeed((sSample.wRevTeethNumber / 2) + i) = sSample.fInjectSpeed(i + (sSample.wRevTeethNumber / 2)) + fOffset
		Next i
		sSample.fToothFilterSpeed((sSample.wRevTeethNumber)) = sSample.fToothFilterSpeed(0)
		fchaToothFilterSpeed((sSample.wRevTeethNumber)) = sSample.fToothFilterSpeed(0)
		
		chaGraph.ChartGroups(0).ChartData(4).X.CopyDataIn((fCrankAngle))
		chaGraph.ChartGroups(0).ChartData(4).Y.CopyDataIn((fchaToothFilterSpeed))
		
	End Sub
	
	Private Sub AverageFilter(ByVal wFilterSize As Short)
		Dim i As Short
		Dim fSum As Double
		Dim y As Short
		Dim x As Short
		
		ReDim fchaAverageSpeed(sSample.wRevTeethNumber)
		
		' Trailing window over the closed revolution: with 60 teeth and size 3, point 1 averages
		' teeth 1, 0 and 59.
		For y = 0 To sSample.wRevTeethNumber - 1
			fSum = 0
			For i = 0 To wFilterSize - 1
				If y >= i Then
					x = y - i
				Else
					x = sSample.wRevTeethNumber + y - i
				End If
				fSum = fSum + sSample.fInjectSpeed(x)
			Next i
			sSample.fAverageSpeed(y) = fSum / wFilterSize
			fchaAverageSpeed(y) = sSample.fAverageSpeed(y)
		Next y
		sSample.fAverageSpeed(sSample.wRevTeethNumber) = sSample.fAverageSpeed(0)
		fchaAverageSpeed(sSample.wRevTeethNumber) = sSample.fAverageSpeed(0)
		
		chaGraph.ChartGroups(0).ChartData(3).X.CopyDataIn((fCrankAngle))
		chaGraph.ChartGroups(0).ChartData(3).Y.CopyDataIn((fchaAverageSpeed))
		
	End Sub
	
	Private Sub txtAverageFilter_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAverageFilter.Enter
		
		' BeginInvoke defers the select-all until the current event has finished.
		BeginInvoke(New Action(Sub() AS_module.SelectAllText(txtAverageFilter)))
	End Sub
	
	Private Sub txtAverageFilter_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAverageFilter.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		
		Dim iTemp As Integer
		
		If KeyAscii = System.Windows.Forms.Keys.Return Then
			KeyAscii = 0
			
			iTemp = CInt(Val(txtAverageFilter.Text))
			' Clamping runs only when the entry differs from the current size; the result stays
			' within 1 to wRevTeethNumber-1, e.g. 100 with 60 teeth becomes 59.
			If iTemp <> wAverageFilterSize Then
				If iTemp > sSample.wRevTeethNumber - 1 Then
					iTemp = sSample.wRevTeethNumber - 1
				End If
				If iTemp <= 1 Then
					iTemp = 1
				End If
				wAverageFilterSize = iTemp
				If bPictureUpdate = False Then AverageFilter(wAverageFilterSize)
			End If
			' Writes back the accepted value, so an out-of-range entry shows its clamped result.
			txtAverageFilter.Text = wAverageFilterSize
			
			'Select text in field
			txtAverageFilter.SelectionStart = 0
			txtAverageFilter.SelectionLength = Len(txtAverageFilter.Text)
		End If
		' Return is turned into 0 and marked handled; every other key passes through unchanged.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
		
	End Sub
	
	Private Sub txtAverageFilter_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAverageFilter.Leave
		' Leaving the box commits its text just as pressing Return does.
		txtAverageFilter_KeyPress(txtAverageFilter, New System.Windows.Forms.KeyPressEventArgs((Chr(13))))
	End Sub
	
	Private Sub MakeRecFile()
		Dim sRecFile As String
		Dim sPortNumber As String
		Dim i As Short
		Dim t As Double
		Dim fLastVariance As Double
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' The .rec name is the data file name up to its first dot, in the same folder.
		sRecFile = sFileDlg(8).sPath & LeftString(sFileDlg(8).sFileName, InStr(sFileDlg(8).sFileName, ".") - 1) & ".rec"
		
		sPortNumber = CStr(FreeFile())
		' Append mode, so each run adds another block of sections to an existing .rec file.
		FileOpen(CInt(sPortNumber), sRecFile, OpenMode.Append)
		
		PrintLine(CInt(sPortNumber), "[RecordingTime]")
		WriteLine(CInt(sPortNumber), Today, TimeOfDay)
		
		'Parameter
		PrintLine(CInt(sPortNumber), "[Parameter]")
		WriteLine(CInt(sPortNumber), 2100, "DcRecordNumber", "", 0.0, 2000.0, 0.0, 10000.0, "0")
		WriteLine(CInt(sPortNumber), 2101, "DcSampleDivider", "", 0.0, 20.0, 0.0, 100.0, "0")
		WriteLine(CInt(sPortNumber), 2102, "DcSpeedVarAverage", "Hz/s", 0.0, 10.0, -10000.0, 10000.0, "0.00")
		WriteLine(CInt(sPortNumber), 2103, "DcSpeedVarMax", "Hz/s", 0.0, 10.0, -10000.0, 10000.0, "0.00")
		WriteLine(CInt(sPortNumber), 2104, "DcSpeedVarPreAve", "Hz/s", 0.0, 10.0, -10000.0, 10000.0, "0.00")
		
		PrintLine(CInt(sPortNumber), "[Data]")
		t = 0
		bFilterInit = True
		' Every record is loaded and analysed in turn; DoEvents keeps the form responsive during
		' the loop.
		For i = 1 To lSamplesInFile
			udReload.Value = i
			LoadSample(i)
			SpeedAnalysis()
			System.Windows.Forms.Application.DoEvents()
			' Each sample gets a row: time, sample number, evaluation size, and the three analysis
			' results, separated by tabs. Time advances 0.22 per sample.
			PrintLine(CInt(sPortNumber), Format(t, "0.000") & Chr(9) & CStr(i) & Chr(9) & CStr(sSpeed.wEvalSize) & Chr(9) & sSpeed.fAnaAverage & Chr(9) & sSpeed.fAnaMax & Chr(9) & sSpeed.fAnaPreAverage)
			t = t + 0.22
			fLastVariance = sSpeed.fAnaPreAverage
		Next i
		
		PrintLine(CInt(sPortNumber), "[TotalTime]")
		' Time of the last row: with 5 samples the rows run from 0.000 to 0.880, and 0.880 is
		' written.
		PrintLine(CInt(sPortNumber), Format(t - 0.22, "0.000"))
		PrintLine(CInt(sPortNumber))
		
		FileClose(CInt(sPortNumber))
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
	End Sub
	
	Private Sub CrossHairHide()
		' Points 0, 1, 3 and 4 of series 2 go to the origin; point 2 is left unchanged.
		chaGraph.ChartGroups(0).ChartData.SeriesList(2).X(0) = 0
		chaGraph.ChartGroups(0).ChartData.SeriesList(2).Y(0) = 0
		chaGraph.ChartGroups(0).ChartData.SeriesList(2).X(1) = 0
		chaGraph.ChartGroups(0).ChartData.SeriesList(2).Y(1) = 0
		chaGraph.ChartGroups(0).ChartData.SeriesList(2).X(3) = 0
		chaGraph.ChartGroups(0).ChartData.SeriesList(2).Y(3) = 0
		chaGraph.ChartGroups(0).ChartData.SeriesList(2).X(4) = 0
		chaGraph.ChartGroups(0).ChartData.SeriesList(2).Y(4) = 0
	End Sub
	
	Private Sub chaGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chaGraph.MouseDown
		If bPictureUpdate = False Then
			If e.Button = System.Windows.Forms.MouseButtons.Right Then
				' Holding the right button starts a relative measurement; the init flag marks a
				' fresh reference point.
				bMessRelativInit = True
				bMessRelativ = True
				RelativeCrossHairOnOff(True)
				CrossHair(Nothing)
			End If
		End If
	End Sub
	
	Private Sub chaGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chaGraph.MouseMove
		If bPictureUpdate = False Then CrossHair(Nothing)
	End Sub
	
	Private Sub chaGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chaGraph.MouseUp
		' Release is handled even while bPictureUpdate is set, so the relative mode always ends.
		If e.Button = System.Windows.Forms.MouseButtons.Right Then
			RelativeCrossHairOnOff(False)
			bMessRelativ = False
		End If
	End Sub
	
End Class
