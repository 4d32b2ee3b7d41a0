' Builds the printed crank-speed report and runs the form's live sampling, repainting, resizing
' and settings storage. ConnectionStatusChange either closes the form on a version change or calls
' MainLoop. MainLoop acts on bPictureUpdate: while it is set, each pass starts or advances a
' sample and repaints it, and when it clears, the last sample is painted once and reloading is set
' up again. Painting always runs PaintGraphNew (grid series, optional Fourier grid), then
' PaintCurve (speed analysis and optional FFT), then optional injection timing. RenderReport
' copies the screen chart into chaGraphPrint before laying out the page, so print styling never
' touches chaGraph.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Friend Class frmCrankSpeed
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Lays out a single landscape page in oPrnDoc and generates it: a header table, the chart
	''' image 20 mm from the top, centred text just above the image, a footer table and a frame.
	''' </summary>
	Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument, Optional ByRef bCopyToClipboard As Boolean = False)

		Dim oPrv As C1.Win.C1Preview.C1PrintPreviewControl
		Dim g As Graphics
		Dim x As Double
		Dim eStyle As FontStyle

		Dim oRI As C1.C1Preview.RenderImage
		Dim oRTxt As C1.C1Preview.RenderText

		Dim iMargin As Integer
		Dim iPageWidth As Integer
		Dim iPageHeight As Integer
		Dim iImageHeight As Integer

		Dim oRTbl As C1.C1Preview.RenderTable
		Dim oRTbl2 As C1.C1Preview.RenderTable


		oPrv = New C1.Win.C1Preview.C1PrintPreviewControl
		' The graphics object gives the DPI used to turn millimetres into chart pixels, and also
		' measures text in millimetres; it is disposed together with the control at the end.
		g = oPrv.CreateGraphics
		x = 0
		eStyle = FontStyle.Regular

		oRI = New C1.C1Preview.RenderImage
		oRTxt = New C1.C1Preview.RenderText

		g.PageUnit = GraphicsUnit.Millimeter

		' Landscape is forced on, so the branch below always swaps PaperSize width and height.
		' PaperSize is in hundredths of an inch, and *2.54/10 converts to mm: Letter's 1100
		' becomes 279.4, which rounds to a 279 mm width, and 850 becomes a 216 mm height. This
		' matches the no-printer fallback.
		prnSet.DefaultPageSettings.Landscape = True
		prnSet.DefaultPageSettings.Color = False
		If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
			If (prnSet.DefaultPageSettings.Landscape = True) Then
				iPageWidth = CInt(prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10)
				iPageHeight = CInt(prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10)
			Else
				iPageWidth = CInt(prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10)
				iPageHeight = CInt(prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10)
			End If
		Else
			iPageWidth = 279
			iPageHeight = 216
		End If

		' iMargin is really the image width, 99% of the page: 279 gives 276 mm. The image height
		' is 70%: 216 gives 151 mm.
		iMargin = CInt(iPageWidth * 0.99)
		iImageHeight = CInt(iPageHeight * 0.7)

		' Clearing first stops repeated report calls from appending to an earlier layout.
		oPrnDoc.Clear()

		oPrnDoc.DefaultUnit = C1.C1Preview.UnitTypeEnum.Mm

		' With no printer installed, the page falls back to monochrome Letter, matching the 279 by
		' 216 mm used above.
		If Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
			oPrnDoc.PageLayout.PageSettings.PaperKind = prnSet.DefaultPageSettings.PaperSize.Kind
			oPrnDoc.PageLayout.PageSettings.Color = prnSet.DefaultPageSettings.Color
		Else
			oPrnDoc.PageLayout.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.Letter
			oPrnDoc.PageLayout.PageSettings.Color = False
		End If

		oPrnDoc.PageLayout.PageSettings.Landscape = True

		' These 5 mm margins match the frame rectangle drawn at 5,5 further down.
		oPrnDoc.PageLayout.PageSettings.LeftMargin = 5
		oPrnDoc.PageLayout.PageSettings.TopMargin = 5
		oPrnDoc.PageLayout.PageSettings.RightMargin = 5
		oPrnDoc.PageLayout.PageSettings.BottomMargin = 5

		With chaGraphPrint
			' Copying the chart through its string form carries over the series and data from the
			' screen chart; the changes below apply only to the print copy.
			.LoadChartFromString(chaGraph.SaveChartToString)
			.Dock = System.Windows.Forms.DockStyle.None
			' Millimetres to pixels: 276 mm at 96 dpi is 276*96/25.4, about 1043 px.
			.Width = CInt(iMargin * g.DpiX / 25.4)
			.Height = CInt(iImageHeight * g.DpiY / 25.4)
			.ChartArea.Location = New Point(0, 0)
			.ChartArea.Size = New Size(chaGraphPrint.Width, chaGraphPrint.Height)

			.ChartArea.PlotArea.BackColor = Color.White
			.ChartArea.Style.BackColor = Color.White

			.ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.Empty

			.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.Empty

			' Series 0, 3 and 4 are recoloured for print. Series 5, 6 and 7 are hidden, and series
			' 6 is the vertical grid PaintGraphNew builds, which GridMajor replaces here.
			.ChartGroups(0).ChartData(0).FillStyle.Color1 = Color.Red
			.ChartGroups(0).ChartData(3).FillStyle.Color1 = kAverageLineColor
			.ChartGroups(0).ChartData(4).FillStyle.Color1 = kToothLineColor
			.ChartGroups(0).ChartData(6).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
			.ChartGroups(0).ChartData(7).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide

			.ChartGroups(0).ChartData(5).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
		End With

		With chaGraphPrint.ChartArea.AxisY
			.ForeColor = Color.Red
			.Alignment = StringAlignment.Far
			.AutoMajor = False
			.AutoMinor = False
			.UnitMajor = sGraph(1).fGridDelta
			.UnitMinor = 0
			.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
			.GridMajor.Visible = True
			.Text = "2000 Speed, [1/min]"
			.Alignment = StringAlignment.Center

			' The Y axis is plotted as an offset from the average, and each label shows
			' fAverageSpeed plus that offset. The step is the grid delta passed through its own
			' display format, so the loop steps by the value the labels show. For example, with
			' average 1500, range 50 and delta 25, the labels at -50 to 50 read 1450 to 1550.
			For x = -fSpeedRange To fSpeedRange Step CDbl(sGraph(1).fGridDelta.ToString(GetScaleFormat(sGraph(1).fGridDelta)))
				.ValueLabels.Add(x, (fAverageSpeed + x).ToString(GetScaleFormat(sGraph(1).fGridDelta)))
			Next x

		End With

		With chaGraphPrint.ChartArea.AxisX
			.Alignment = StringAlignment.Far
			.AutoMajor = False
			.AutoMinor = False
			.UnitMajor = sGraph(0).fGridDelta
			.UnitMinor = 0
			.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
			.GridMajor.Visible = True
			.Text = "[° crank]"

			For x = sGraphOut.fGraphMin(0) To sGraphOut.fGraphMax(0) Step sGraph(0).fGridDelta
				' Any label that formats the same as the maximum is skipped, and the maximum is
				' added once afterwards. This puts a label on the right end even when the range
				' isn't a multiple of the delta. For example, min 0, max 100 and delta 30 give 0,
				' 30, 60, 90 and then 100.
				If Format(x, sGraph(0).sFormat) <> Format(sGraphOut.fGraphMax(0), sGraph(0).sFormat) Then
					.ValueLabels.Add(x, x.ToString(GetScaleFormat(sGraph(0).fGridDelta)))
				End If
			Next x
			.ValueLabels.Add(sGraphOut.fGraphMax(0), sGraphOut.fGraphMax(0).ToString(GetScaleFormat(sGraph(0).fGridDelta)))
		End With

		' The header is two rows by two columns: the title and program info on the left, and the
		' current time on the right.
		oRTbl = New C1.C1Preview.RenderTable(oPrnDoc)

		eStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
		oRTbl.Style.Font = New Font(sDesktopFont.sName, 7, eStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
		oRTbl.RowSizingMode = C1.C1Preview.TableSizingModeEnum.AutoSize
		oRTbl.Style.Padding.Top = 2
		oRTbl.Style.Padding.Left = 5
		oRTbl.Style.Padding.Right = 5

		oRTbl.Rows.Count = 2
		oRTbl.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
		oRTbl.Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right

		oRTbl.Cells(0, 0).Text = "FenneVik"
		oRTbl.Cells(1, 0).Text = ProgramInfo()
		' Option Strict Off lets the date be assigned as text through an implicit,
		' culture-dependent conversion.
		oRTbl.Cells(0, 1).Text = Date.Now

		oPrnDoc.PageLayout.PageHeader = oRTbl

		oRTbl2 = New C1.C1Preview.RenderTable(oPrnDoc)

		eStyle = GetFontStyle(True, sDesktopFont.bItalic, False, False)
		oRTbl2.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center
		oRTbl2.Style.Padding.All = 2
		oRTbl2.RowSizingMode = C1.C1Preview.TableSizingModeEnum.AutoSize

		oRTbl2.Rows.Count = 3
		' The first footer row is sized in millimetres; the other rows are sized in points.
		oRTbl2.Rows(0).Style.Font = New Font(sFontTimesNR, 20, eStyle, GraphicsUnit.Millimeter, sDesktopFont.cCharset)
		oRTbl2.Cells(0, 0).Text = GetCustomerText()

		eStyle = GetFontStyle(False, sDesktopFont.bItalic, False, False)
		oRTbl2.Rows(1).Style.Font = New Font(sFontArial, 12, eStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
		oRTbl2.Cells(1, 0).Text = sLanguage(16) & ": " & sProperties.sSystemName & "  " & sLanguage(17) & ": " & sProperties.sSoftwareVersionName

		eStyle = GetFontStyle(False, sDesktopFont.bItalic, False, False)
		oRTbl2.Rows(2).Style.Font = New Font(sFontArial, 10, eStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
		' The third footer row takes the Tag of the last item on the preview control's File
		' toolbar.
		oRTbl2.Cells(2, 0).Text = oPrv.ToolBars.File.ToolStrip.Items.Item(oPrv.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString

		' When that tag is empty or names a preview action, the row is blanked. A non-empty print
		' comment then replaces the system and version line.
		If oPrv.ToolBars.File.ToolStrip.Items.Item(oPrv.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString = "" Or oPrv.ToolBars.File.ToolStrip.Items.Item(oPrv.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString.Contains("C1PreviewActionEnum.") Then
			oRTbl2.Cells(2, 0).Text = " "
			If Not String.IsNullOrEmpty(sCommentarForPrintForm) Then
				oRTbl2.Cells(1, 0).Text = sCommentarForPrintForm
			End If
		End If

		oPrnDoc.PageLayout.PageFooter = oRTbl2


		' RenderDirect calls between StartDoc and EndDoc place objects at absolute millimetre
		' positions on the page.
		oPrnDoc.StartDoc()

		oRI.Style.Borders.All = C1.C1Preview.LineDef.Empty
		oRI.Style.ImageAlign.BestFit = True
		' The chart is exported as a vector EMF at its pixel size, and BestFit scales it into the
		' 276 by 151 mm box.
		oRI.Image = chaGraphPrint.GetImage(Imaging.ImageFormat.Emf, New System.Drawing.Size(chaGraphPrint.Width, chaGraphPrint.Height))
		oPrnDoc.RenderDirect(0, 20, oRI, iMargin, iImageHeight)


		eStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
		oRTxt.Style.Font = New Font(sDesktopFont.sName, 11, eStyle, GraphicsUnit.Point, sDesktopFont.cCharset)
		' x is half the page width minus half the text width, which centres the text. y puts the
		' text's bottom edge at 20 mm, where the image starts.
		oPrnDoc.RenderDirectText(iPageWidth / 2 - TextWidth(oRTxt.Text, g, oRTxt.Style.Font) / 2, 20 - TextHeight(oRTxt.Text, g, oRTxt.Style.Font), oRTxt.Text, , , oRTxt.Style)


		' The frame is inset 5 mm on every side, so its size is the page size minus 10 mm.
		oPrnDoc.RenderDirectRectangle(5, 5, iPageWidth - 10, iPageHeight - 10, C1.C1Preview.LineDef.Default, Brushes.Transparent)
		oPrnDoc.EndDoc()

		oPrnDoc.Generate()

		g.Dispose()
		oPrv.Dispose()

	End Sub

	''' <summary>
	''' Makes two passes over every stored sample. The first finds the smallest tick across all
	''' teeth. The second converts each tick to an 8-bit value and writes 32 values per line,
	''' followed by a final line holding the rest and an 0xFF terminator.
	''' </summary>
	Private Sub MakePlayBack()
		Dim filenr As Integer
		Dim sFilename As String
		Dim l As Integer
		Dim r As Integer
		' Starting lMin at Int32.MaxValue lets the first tick read replace it.
		Dim lMin As Long = Int32.MaxValue
		Dim lMax As Long = 0
		Dim lMinTick As Long
		Dim lDivisor As Long
		Dim wCount As Long
		Dim sTxt As String
		Dim wValue As Long

		For l = 1 To lSamplesInFile
			LoadSample(l)
			For r = 0 To sSample.wRevTeethNumber - 1
				If sSample.lTicks(r) > lMax Then lMax = sSample.lTicks(r)
				If sSample.lTicks(r) < lMin Then lMin = sSample.lTicks(r)
			Next
		Next l


		lDivisor = 2 ' 8 Bit
		lMinTick = lMin
		sFilename = "d:\temp\brivevel_inj.txt"
		wCount = 0
		sTxt = ""
		filenr = FreeFile()
		' Output mode creates the file or overwrites an existing one.
		FileOpen(filenr, sFilename, OpenMode.Output)

		For l = 1 To lSamplesInFile
			LoadSample(l)
			For r = 0 To sSample.wRevTeethNumber - 1
				' Each value is the offset from the minimum, halved with rounding. For example,
				' with a minimum of 1000, a tick of 1011 gives (11+1)/2 = 6. The result is clamped
				' to 0..254, so data never equals the 0xFF terminator.
				wValue = CInt((sSample.lTicks(r) - lMinTick + lDivisor / 2) / lDivisor)
				If wValue < 0 Then wValue = 0
				If wValue > 254 Then wValue = 254
				sTxt = sTxt & CStr(wValue) & ", "
				wCount += 1
				If wCount = 32 Then
					PrintLine(filenr, sTxt)
					sTxt = ""
					wCount = 0
				End If
			Next r
		Next l
		PrintLine(filenr, sTxt & "0xFF")
		FileClose(filenr)
	End Sub

	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Dim sFile As String = ""
		' A reload is set up only when live updating is off and the file at the sFileDlg(8) path
		' and name exists.
		GetDataFilename()
		If Not bPictureUpdate Then
			If System.IO.File.Exists(sFileDlg(8).sPath & sFileDlg(8).sFileName) Then
				InitReload(True)
			End If
		End If
	End Sub


	Private Sub cmdStartStop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartStop.Click

		' State and captions change only when Disable/EnableSpeedSample returns True, so a failed
		' call leaves the form as it was.
		If bPictureUpdate Then
			If DisableSpeedSample() Then
				bPictureUpdate = False
				cmdStartStop.Text = sLanguage(13)
				cmdRecOnOff.Text = "Save Sample"
			End If
		Else

			If EnableSpeedSample() Then
				CrossHairHide()
				bPictureUpdate = True
				cmdStartStop.Text = sLanguage(14)
				cmdRecOnOff.Text = "Rec On"
				cmdRecOnOff.Enabled = True
			End If
		End If
	End Sub

	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

		Select Case eStatus
			Case eCommStatus.eVersionChange
				' And binds tighter than Or, and Not applies only to bOnline. The form stays open
				' only outside bootloader mode and when high-speed measurement is on, or when
				' offline with hardware type 222 or 2222. Version changes never reach MainLoop.
				If sProperties.bBootloader Or Not (sGovernor.bHighSpeedMeasurement Or Not bOnline And (sVersion.lHardwareTyp = 222 Or sVersion.lHardwareTyp = 2222)) Then
					Me.Close()
				End If
				Exit Sub
		End Select

		MainLoop()

	End Sub

	Sub SetLanguageText()
		' When offline, MainLoop later overwrites this caption with sLanguage(13).
		If bOnline Then
			cmdStartStop.Text = sLanguage(14)
		Else
			cmdStartStop.Text = sLanguage(15)
		End If

		lblCrank.Text = sLanguage(377) & ":"
		fraBorders.Text = sLanguage(722)

		cmdClose.Text = sLanguage(168)
		cmdPrint.Text = sLanguage(157)

	End Sub


	Private Sub SaveIniCurve()
		Dim sSection As String = ""

		' Uses the same section name as IniSavePos in FormClosed, so curve settings and window
		' position are stored together. Check states are stored as their numeric strings.
		sSection = "SpeedExamine"

		SetRegistry(sSection, "LimitCrankMin", sGraphOut.fGraphMin(0))
		SetRegistry(sSection, "LimitCrankMax", sGraphOut.fGraphMax(0))
		SetRegistry(sSection, "SpeedRange", fSpeedRange)
		SetRegistry(sSection, "FFTOrder", wOrderMax)
		SetRegistry(sSection, "FFTAmplitude", fAmplitudeMax)
		SetRegistry(sSection, "FourierAnalyze", CStr(chkFourier.CheckState))
		SetRegistry(sSection, "FourierCurve", CStr(chkFourierCurve.CheckState))
		SetRegistry(sSection, "ShowTiming", CStr(chkShowTiming.CheckState))
		SetRegistry(sSection, "SampleSize", CStr(sSpeed.wSampleSize))
		SetRegistry(sSection, "AverageFilter", CStr(wAverageFilterSize))

	End Sub

	Private Sub ResizeForm()
		Dim lOffset As Integer

		' Skipped until the form is initialised, and while either this form or the main form is
		' minimised.
		If bInitForm And Not gfrmMain.WindowState = FormWindowState.Minimized _
			And Not Me.WindowState = FormWindowState.Minimized Then
			' Space for the Fourier chart is reserved only while the Fourier checkbox is checked.
			If chkFourier.CheckState = CheckState.Checked Then
				lOffset = chaGraphFourier.Height
				chaGraphFourier.Visible = True
			Else
				lOffset = 0
				chaGraphFourier.Visible = False
			End If

			fraOptions.Top = Me.ClientSize.Height - fraOptions.Height

			' The minimum height is three Fourier-chart heights plus the options frame, the
			' borders and the caption. The minimum width fits the options frame.
			Me.MinimumSize = New Size(fraOptions.Width + 2 * SystemInformation.FrameBorderSize.Width, 3 * chaGraphFourier.Height + fraOptions.Height + 2 * SystemInformation.FrameBorderSize.Width + SystemInformation.CaptionHeight)

			' The main chart fills what is left above the options frame and any Fourier chart,
			' with a 5 px gap.
			chaGraph.Height = Me.ClientSize.Height - fraOptions.Height - lOffset - 5
			chaGraph.Width = Me.ClientSize.Width - 2 * chaGraph.Left

			If lOffset > 0 Then
				chaGraphFourier.Top = fraOptions.Top - chaGraphFourier.Height - 5
				chaGraphFourier.Width = chaGraph.Width
			End If

			' A repaint is needed because the grid series is rebuilt from the axis labels on every
			' paint.
			PaintGraphNew()

		End If

	End Sub

	Private Sub frmCrankSpeed_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		If bFormIsLoaded Then
			If Not Me.WindowState = FormWindowState.Minimized Then
				ResizeForm()
			End If
		End If
	End Sub

	Private Sub frmCrankSpeed_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' Clears the injection-examine flags and set, and stops sampling while online, before
		' settings and window position are saved.
		bInjectExamineActive = False
		bInjectExamineHighSpeed = False
		ClearSet(wInjectExamineSetNumber, True)
		If bOnline Then
			DisableSpeedSample()
		End If

		If Not bFormWaitingActive Then
			Me.Visible = False
		End If

		SaveIniCurve()
		IniSavePos(Me, "SpeedExamine")

	End Sub

	Private Sub PaintGraphNew()
		Dim r As Short
		Dim i As Short

		r = 0

		With chaGraph
			' Series 6 draws one vertical line per X label, from AxisY.Min to AxisY.Max. For N
			' labels the array holds 3N-1 points, and each label writes a pair at index i+r. For
			' example, 3 labels give length 8, with pairs written at 0-1, 3-4 and 6-7; slots 2 and
			' 5 between the pairs are not written here.
			.ChartGroups(0).ChartData(6).PointData.Length = .ChartArea.AxisX.ValueLabels.Count * 2 + (.ChartArea.AxisX.ValueLabels.Count - 1)
			For i = 0 To .ChartArea.AxisX.ValueLabels.Count - 1
				.ChartGroups(0).ChartData(6).X(i + r) = .ChartArea.AxisX.ValueLabels(i).NumericValue
				.ChartGroups(0).ChartData(6).Y(i + r) = .ChartArea.AxisY.Min
				r += 1
				.ChartGroups(0).ChartData(6).X(i + r) = .ChartArea.AxisX.ValueLabels(i).NumericValue
				.ChartGroups(0).ChartData(6).Y(i + r) = .ChartArea.AxisY.Max
				r += 1
			Next i
		End With

		' The Fourier grid is painted before the curve, and the injection timing after it.
		If chkFourier.CheckState = CheckState.Checked Then
			PaintFourierGrid()
		End If

		PaintCurve()

		If chkShowTiming.CheckState = CheckState.Checked Then
			UpdateInjectionTiming()
		End If

	End Sub

	Private Sub PaintBackGround()

	End Sub

	Private Sub PaintCurve()
		' The speed analysis is always painted. The FFT is computed, flagged in bFFTSample and
		' painted only when the Fourier option is checked.
		PaintSpeedAnalysis()
		If chkFourier.CheckState = CheckState.Checked Then
			GetFFT()
			bFFTSample = True
			PaintFourierAmplitude()
			PaintFourierCurve()
		End If
	End Sub

	Private Sub frmCrankSpeed_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim sTxt As String = ""
		Dim w As Short

		' Ctrl+C or Ctrl+NumPad3 copies the current sample to the clipboard as assignment lines,
		' one tooth time and one tooth count per index below wSampleSize. A missing array writes
		' 0. Any other key goes to GlobalKeyHandler.
		If eventArgs.Control And (eventArgs.KeyCode = Keys.NumPad3 Or eventArgs.KeyCode = Keys.C) Then
			sTxt = ""
			sTxt = "   // Sample No. " & CStr(lSampleNo) & vbNewLine
			For w = 0 To sSpeed.wSampleSize - 1
				If Not sSpeed.fTicks Is Nothing Then
					sTxt = sTxt & "   sSpeedAnalyse[" & Trim(CStr(w)) & "].lTeethTime  = " & CStr(sSpeed.fTicks(w)) & ";" & vbNewLine
				Else
					sTxt = sTxt & "   sSpeedAnalyse[" & Trim(CStr(w)) & "].lTeethTime  = 0 ;" & vbNewLine
				End If
				If Not sSpeed.wTeeth Is Nothing Then
					sTxt = sTxt & "   sSpeedAnalyse[" & Trim(CStr(w)) & "].wTeethCount = " & CStr(sSpeed.wTeeth(w)) & ";" & vbNewLine
				Else
					sTxt = sTxt & "   sSpeedAnalyse[" & Trim(CStr(w)) & "].wTeethCount = 0 ;" & vbNewLine
				End If
			Next w
			My.Computer.Clipboard.Clear()
			My.Computer.Clipboard.SetText(sTxt)
		Else
			GlobalKeyHandler(eventArgs, Me)
		End If

	End Sub

	Sub MainLoop()

		' Offline, live update stops unless an animation is playing.
		If bOnline Then
			cmdStartStop.Enabled = True
		Else
			cmdStartStop.Enabled = False
			If Not cmdStartStop.Text = sLanguage(13) Then cmdStartStop.Text = sLanguage(13)
			If Not bAnimation Then bPictureUpdate = False
		End If

		If bPictureUpdate Then
			' bLastPictureUpdate detects the first pass after updating starts. On that pass the
			' labels are cleared, reload is disabled, the timing set is built once and high-speed
			' mode is flagged.
			If Not bLastPictureUpdate Then
				bLastPictureUpdate = True

				lblCurrentCrank.Text = ""
				lblCursorSpeed.Text = ""
				udReload.Enabled = False

				If chkShowTiming.CheckState = CheckState.Checked And Not bInjectTimingSet Then
					MakeInjectTimingSet()
				End If

				cmdRecOnOff.Text = "Rec On"
				cmdRecOnOff.Enabled = True

				bInjectExamineHighSpeed = True
			End If

			' Each pass paints the current sample, then either reads the next live sample or
			' advances the animation. At the last sample, the animation button's click handler is
			' called.
			If Not bAnimation Then
				StartSpeedSample()
			End If
			PaintCurve()
			If bAnimation Then
				If (lSampleNo < lSamplesInFile) Then
					ShowSample(lSampleNo + 1)
				Else
					cmdAnimation_Click(cmdAnimation, New System.EventArgs())
				End If
			Else
				ReadSpeedSample("")
				If chkShowTiming.CheckState = CheckState.Checked Then
					GetSet(wInjectExamineSetNumber)
				End If
			End If
			' lq holds the previous pass's timestamp, so the label shows the time between passes.
			' For example, 1000 then 1040 displays 40 ms.
			lq = GetWinMsTimer() - lq
			lblScanRate.Text = CStr(lq) & " ms"
			lq = GetWinMsTimer()
		Else
			If bLastPictureUpdate Then

				bLastPictureUpdate = False
				bInjectExamineHighSpeed = False
				' The last sample read is drawn with the filters and analysis it ran (each pass draws
				' the sample before it reads the next).
				PaintCurve()

				bRecordingOn = False
				If bSpeedSample Then
					cmdRecOnOff.Text = "Save Sample"
				Else
					cmdRecOnOff.Text = "Rec On"
					cmdRecOnOff.Enabled = False
				End If

				InitReload(False)
			End If
		End If

	End Sub

	Private Sub txtAmplitude_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAmplitude.KeyDown
		If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Or eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
			' Up and Down change the amplitude limit by the key step divided by 100, then simulate
			' Enter so the KeyPress handler applies the new value.
			txtAmplitude.Text = CStr(fAmplitudeMax + GetValueStep(eventArgs, False) / 100)
			Call txtAmplitude_KeyPress(txtAmplitude, New System.Windows.Forms.KeyPressEventArgs(CChar(ChrW(System.Windows.Forms.Keys.Return))))
		End If
	End Sub

	Private Sub txtAverageFilter_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtAverageFilter.KeyDown

		If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
			' The filter size stays between 1 and the tooth count minus 1. While live, only the
			' number changes here and the filter and repaint are not run; otherwise they run at
			' once.
			If wAverageFilterSize < sSample.wRevTeethNumber - 1 Then
				wAverageFilterSize = wAverageFilterSize + 1
				If Not bPictureUpdate Then
					AverageFilter(wAverageFilterSize)
					PaintGraphNew()
				End If
				txtAverageFilter.Text = CStr(wAverageFilterSize)
				' The whole text is selected so that typing replaces it.
				txtAverageFilter.SelectionStart = 0
				txtAverageFilter.SelectionLength = Len(txtAverageFilter.Text)
			End If
		End If

		If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
			If wAverageFilterSize > 1 Then
				wAverageFilterSize = wAverageFilterSize - 1
				If Not bPictureUpdate Then
					AverageFilter(wAverageFilterSize)
					PaintGraphNew()
				End If
				txtAverageFilter.Text = CStr(wAverageFilterSize)
				txtAverageFilter.SelectionStart = 0
				txtAverageFilter.SelectionLength = Len(txtAverageFilter.Text)
			End If
		End If

	End Sub

End Class
