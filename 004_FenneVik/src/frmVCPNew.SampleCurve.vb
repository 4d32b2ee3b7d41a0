Partial Friend Class frmVCPNew

    ''' <summary>Samples of one capture (one period of the nominal frequency at kSamplesPerSecond).</summary>
    Private Const kCaptureSamples As Short = 64

    ''' <summary>
    ''' The capture parameters of the unit (Definitionen.sVCPNumber: capture running, phase,
    ''' voltage and current samples) and the axes: time in ms, voltage, current, power from the
    ''' parameters' limits; the sample arrays are sized for one capture.
    ''' </summary>
    Private Sub CheckAndInitVCP()
        ' The capture parameter numbers are copied from sVCPNumber. SetSampleInfo and ReadSample
        ' test each of them against 0 before use.
        With sVCPParamNo
            .lScanActivate = sVCPNumber.lCaptureRunning
            .lScanPhase = sVCPNumber.lCapturePhaseNumber
            .lVoltage = sVCPNumber.lVoltageCapture
            .lCurrent = sVCPNumber.lCurrentCapture
        End With
        ' Every sample array is sized from wSampleCount, so index i means the same sample in the
        ' time, voltage, current and power arrays.
        wSampleCount = kCaptureSamples
        fSampleDeltaTime = 1000.0 / kSamplesPerSecond
        ReDim fTime(wSampleCount - 1)
        ReDim fVCPVoltage(wSampleCount - 1)
        ReDim fVCPCurrent(wSampleCount - 1)
        ReDim fVCPPower(wSampleCount - 1)
        ReDim fVCPVoltageRaw(wSampleCount - 1)
        ReDim fVCPCurrentRaw(wSampleCount - 1)
        ' Time in ms at each sample: i * (1000 / kSamplesPerSecond). The last sample, index 63,
        ' sets the maximum of the time axis.
        For i As Integer = 0 To wSampleCount - 1
            fTime(i) = i * fSampleDeltaTime
        Next
        sGraph(0).fParMin = 0 : sGraph(0).fParMax = fTime(wSampleCount - 1) : sGraph(0).sFormat = "0.0"
        Dim lU As Integer = GetParamIndexOfNumber(sVCPParamNo.lVoltage)
        Dim lI As Integer = GetParamIndexOfNumber(sVCPParamNo.lCurrent)
        ' Voltage and current axes take the limits of their capture parameters. When a parameter
        ' is not found, fixed ranges of ±500 and ±100 are used instead.
        sGraph(1).fParMin = If(lU > 0, sParams(lU).fParMin, -500) : sGraph(1).fParMax = If(lU > 0, sParams(lU).fParMax, 500)
        sGraph(2).fParMin = If(lI > 0, sParams(lI).fParMin, -100) : sGraph(2).fParMax = If(lI > 0, sParams(lI).fParMax, 100)
        ' The power range is the voltage range times the size of the current maximum. With the
        ' fallback ranges this gives -500 * 100 to 500 * 100, that is -50000 to 50000.
        sGraph(3).fParMin = sGraph(1).fParMin * Math.Abs(sGraph(2).fParMax)
        sGraph(3).fParMax = sGraph(1).fParMax * Math.Abs(sGraph(2).fParMax)
        For i As Integer = 1 To 3
            ' Voltage and current use their parameter's format when it is known. Power, and any
            ' unknown parameter, use "0".
            sGraph(i).sFormat = If(i = 1 And lU > 0, sParams(lU).sFormat, If(i = 2 And lI > 0, sParams(lI).sFormat, "0"))
        Next
        sGraph(4).fParMin = 0 : sGraph(4).fParMax = 15 : sGraph(4).sFormat = "0"
        sGraph(5).fParMin = 0 : sGraph(5).fParMax = 100 : sGraph(5).sFormat = "0"
        lblUnit(0).Text = "ms"
        If lU > 0 Then lblUnit(1).Text = sParams(lU).sUnit
        If lI > 0 Then lblUnit(2).Text = sParams(lI).sUnit
    End Sub

    ''' <summary>Colours, limits, phase and the curves shown as SaveIni keeps them.</summary>
    Private Sub LoadIni()
        Dim sSection As String = "TheseusVCP"
        lColor(0) = CInt(GetRegistry(sSection, "VoltageColor", ColorTranslator.ToOle(kVoltageColor)))
        lColor(1) = CInt(GetRegistry(sSection, "CurrentColor", kCurrentColor))
        lColor(2) = CInt(GetRegistry(sSection, "PowerColor", ColorTranslator.ToOle(kPowerColor)))
        Dim sKeys() As String = {"Time", "Voltage", "Current", "Power"}
        For i As Integer = 0 To 3
            sGraphOut.fGraphMin(i) = CDbl(GetRegistry(sSection, "Limit" & sKeys(i) & "Min", sGraph(i).fParMin))
            sGraphOut.fGraphMax(i) = CDbl(GetRegistry(sSection, "Limit" & sKeys(i) & "Max", sGraph(i).fParMax))
            ' A stored maximum not above its minimum is replaced by the parameter limits. If those
            ' are also empty or reversed, the axis becomes min to min + 1; for example, limits of
            ' 0 and 0 give 0 to 1.
            If sGraphOut.fGraphMax(i) <= sGraphOut.fGraphMin(i) Then
                sGraphOut.fGraphMin(i) = sGraph(i).fParMin
                sGraphOut.fGraphMax(i) = If(sGraph(i).fParMax > sGraph(i).fParMin, sGraph(i).fParMax, sGraph(i).fParMin + 1)
            End If
            If i < txtMin.Count Then txtMin(i).Text = Format(sGraphOut.fGraphMin(i), sGraph(i).sFormat)
            If i < txtMax.Count Then txtMax(i).Text = Format(sGraphOut.fGraphMax(i), sGraph(i).sFormat)
        Next
        wSampleStart = CShort(GetRegistry(sSection, "SampleStart", 0))
        ' wSampleStart chooses the phase and is used as UpDwn.SelectedIndex, so it is held to
        ' 0..2.
        If wSampleStart < 0 Or wSampleStart > 2 Then wSampleStart = 0
        UpDwn.SelectedIndex = wSampleStart
        chkVoltage.CheckState = CType(CInt(GetRegistry(sSection, "ShowVoltage", CInt(CheckState.Checked))), CheckState)
        chkCurrent.CheckState = CType(CInt(GetRegistry(sSection, "ShowCurrent", CInt(CheckState.Checked))), CheckState)
        chkPower.CheckState = CType(CInt(GetRegistry(sSection, "ShowPower", CInt(CheckState.Checked))), CheckState)
        chkFourier.CheckState = CType(CInt(GetRegistry(sSection, "Harmonics", CInt(CheckState.Unchecked))), CheckState)
        ' The two right-scale options are set as a pair, so exactly one is checked whatever
        ' "Scala" holds.
        optRightScale(0).Checked = CBool(GetRegistry(sSection, "Scala", True))
        optRightScale(1).Checked = Not optRightScale(0).Checked
    End Sub

    ''' <summary>Starts a capture of phase wSampleStart on the unit.</summary>
    Private Sub SetSampleInfo()
        If Not bOnline Then Exit Sub
        ' The phase is written before the run flag is set to 1.
        If sVCPParamNo.lScanPhase <> 0 Then SetValue(sVCPParamNo.lScanPhase, wSampleStart, Me.Handle.ToInt32)
        If sVCPParamNo.lScanActivate <> 0 Then SetValue(sVCPParamNo.lScanActivate, 1, Me.Handle.ToInt32)
    End Sub

    ''' <summary>
    ''' When the capture StartSample asked for has finished (capture flag back to 0), reads the voltage and
    ''' current samples, works out power and the effective values.
    ''' </summary>
    Private Sub ReadSample()
        If Not bOnline Or Not bSampleRunning Or sVCPParamNo.lVoltage = 0 Or sVCPParamNo.lCurrent = 0 Then Exit Sub
        ' A flag value other than 0 means the capture is still running. The method then returns
        ' with bSampleRunning still True, and a later call tries again.
        If sVCPParamNo.lScanActivate <> 0 Then
            If Not GetValue(sVCPParamNo.lScanActivate) Then Exit Sub
            If sParams(GetParamIndexOfNumber(sVCPParamNo.lScanActivate)).fValue <> 0 Then Exit Sub
        End If
        ' Sample parameters are numbered in sequence from lVoltage and lCurrent. lNumbers holds 64
        ' voltage numbers, then 64 current numbers: 128 entries in all.
        Dim lNumbers(2 * wSampleCount - 1) As Integer
        For i As Integer = 0 To wSampleCount - 1
            lNumbers(i) = sVCPParamNo.lVoltage + i
            lNumbers(wSampleCount + i) = sVCPParamNo.lCurrent + i
        Next
        ' These are read in blocks of 32, that is four calls starting at 0, 32, 64 and 96. A
        ' failed block ends the method with bSampleRunning unchanged, so the whole read is retried
        ' later.
        For lStart As Integer = 0 To lNumbers.Length - 1 Step 32
            If Not GetManyValues(lNumbers.Skip(lStart).Take(32).ToArray) Then Exit Sub
        Next
        ' The sums give the RMS of voltage and current, and power as the mean of the sample
        ' products. For example, every sample at U = 2 and I = 3 gives 2, 3 and 6.
        Dim fU2, fI2, fP As Double
        For i As Integer = 0 To wSampleCount - 1
            Dim lU As Integer = GetParamIndexOfNumber(lNumbers(i)), lI As Integer = GetParamIndexOfNumber(lNumbers(wSampleCount + i))
            fVCPVoltage(i) = If(lU > 0, sParams(lU).fValue, 0)
            fVCPCurrent(i) = If(lI > 0, sParams(lI).fValue, 0)
            fVCPPower(i) = fVCPVoltage(i) * fVCPCurrent(i)
            fU2 += fVCPVoltage(i) ^ 2 : fI2 += fVCPCurrent(i) ^ 2 : fP += fVCPPower(i)
        Next
        lblActValue(0).Text = Format(Math.Sqrt(fU2 / wSampleCount), sGraph(1).sFormat)
        lblActValue(1).Text = Format(Math.Sqrt(fI2 / wSampleCount), sGraph(2).sFormat)
        lblActValue(2).Text = Format(fP / wSampleCount, sGraph(3).sFormat)
        lblActValue(3).Text = ""
        ' lDeltaSampleTime is the time between the last two finished captures. Clearing
        ' bSampleRunning ends this capture, and another must be started before ReadSample reads
        ' again.
        lDeltaSampleTime = GetWinMsTimer() - lLastSampleTime
        lLastSampleTime = GetWinMsTimer()
        bGotNewSample = True
        bGotFirstSample = True
        bSampleRunning = False
    End Sub

    ''' <summary>The capture in the chart: voltage on the left axis, current and power (SingleScala) on the right one.</summary>
    Private Sub PaintCurve()
        ' fTime is Nothing until CheckAndInitVCP has run, and there is nothing to draw before
        ' then.
        If fTime Is Nothing Then Exit Sub
        InitPics()
        With chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(0)
            .X.CopyDataIn(fTime)
            .Y.CopyDataIn(fVCPVoltage)
            ' The length is set to wSampleCount so that all copied samples are plotted.
            .PointData.Length = wSampleCount
            .Display = If(chkVoltage.CheckState = CheckState.Checked, C1.Win.C1Chart.SeriesDisplayEnum.Show, C1.Win.C1Chart.SeriesDisplayEnum.Hide)
        End With
        SingleScala()
        chaGraph.ChartGroups.Group1.ChartData.SeriesList.Item(0).Display = If(chkCurrent.CheckState = CheckState.Checked, C1.Win.C1Chart.SeriesDisplayEnum.Show, C1.Win.C1Chart.SeriesDisplayEnum.Hide)
        chaGraph.ChartGroups.Group1.ChartData.SeriesList.Item(1).Display = If(chkPower.CheckState = CheckState.Checked, C1.Win.C1Chart.SeriesDisplayEnum.Show, C1.Win.C1Chart.SeriesDisplayEnum.Hide)
    End Sub

    ''' <summary>The crosshair at the mouse (pOffset added): lines through the point, time and values of the nearest sample.</summary>
    Private Sub CrossHair(ByVal pOffset As Point)
        If fTime Is Nothing OrElse wSampleCount = 0 Then Exit Sub
        Dim pPoint As Point = chaGraph.PointToClient(MousePosition) + New Size(pOffset)
        Dim fX, fY As Double
        If Not chaGraph.ChartGroups(0).CoordToDataCoord(pPoint.X, pPoint.Y, fX, fY) Then Exit Sub
        ' Series 1 of group 0 draws the crosshair. Points 0 and 1 make the horizontal line across
        ' the axis range, and points 3 and 4 make the vertical line.
        With chaGraph.ChartGroups(0).ChartData.SeriesList.Item(1)
            .PointData.Length = 5
            .X(0) = chaGraph.ChartArea.AxisX.Min : .Y(0) = fY
            .X(1) = chaGraph.ChartArea.AxisX.Max : .Y(1) = fY
            .X(3) = fX : .Y(3) = chaGraph.ChartArea.AxisY.Min
            .X(4) = fX : .Y(4) = chaGraph.ChartArea.AxisY.Max
        End With
        ' The mouse time is rounded to the nearest sample and held to 0..wSampleCount - 1. For
        ' example, fX = 2.6 * fSampleDeltaTime gives index 3, and a negative fX gives index 0.
        Dim i As Integer = CInt(Math.Max(0, Math.Min(wSampleCount - 1, Math.Round(fX / fSampleDeltaTime))))
        ' The first call after bMessRelativInit is set stores this sample as the reference point
        ' for relative readings.
        If bMessRelativInit Then
            bMessRelativInit = False
            sGraph(0).fMessRelativOffset = fTime(i)
            sGraph(1).fMessRelativOffset = fVCPVoltage(i)
            sGraph(2).fMessRelativOffset = fVCPCurrent(i)
            sGraph(3).fMessRelativOffset = fVCPPower(i)
        End If
        Dim fOffset(3) As Double
        ' The offsets stay 0 unless relative readings are on, so the labels then show absolute
        ' values.
        If bMessRelativ Then
            For k As Integer = 0 To 3
                fOffset(k) = sGraph(k).fMessRelativOffset
            Next
        End If
        lblTime.Text = Format(fTime(i) - fOffset(0), sGraph(0).sFormat)
        lblActValue(0).Text = Format(fVCPVoltage(i) - fOffset(1), sGraph(1).sFormat)
        lblActValue(1).Text = Format(fVCPCurrent(i) - fOffset(2), sGraph(2).sFormat)
        lblActValue(2).Text = Format(fVCPPower(i) - fOffset(3), sGraph(3).sFormat)
    End Sub

End Class
