Imports C1.Win.C1Chart

Partial Friend Class frmCrankSpeed

    ''' <summary>Tick count (ms) of the previous MainLoop pass, for the scan rate shown.</summary>
    Dim lq As Integer

    ''' <summary>
    ''' Sizes the sample of one revolution for fTeeth teeth (samples per revolution): speeds,
    ''' ticks, the chart arrays and the crank angle of each tooth.
    ''' </summary>
    Private Sub InitSpeedExamination(ByVal fTeeth As Double)
        Dim n As Integer = CInt(fTeeth)
        If n < 1 Then n = 1
        With sSample
            .wRevTeethNumber = CShort(n)
            ReDim .fInjectSpeed(n + 1)
            ReDim .fAverageSpeed(n + 1)
            ReDim .fToothFilterSpeed(n + 1)
            ReDim .lTicks(n + 1)
        End With
        ReDim y1(n + 2)
        ReDim y2(n + 2)
        ReDim fCrankAngle(n + 1)
        ReDim fchaInjectSpeed(n + 1)
        ReDim fchaAverageSpeed(n + 1)
        ReDim fchaToothFilterSpeed(n + 1)
        ' A four-stroke cycle covers two revolutions.
        Dim fCycle As Double = If(bTwoOrFourStroke, 360, 720)
        For i As Integer = 0 To n + 1
            fCrankAngle(i) = i * fCycle / n
        Next
        sSpeed.Initialize()
        sSpeed.wSampleSize = CShort(n)
    End Sub

    ''' <summary>Switches the unit's speed sampling on (online only).</summary>
    Private Function EnableSpeedSample() As Boolean
        If Not bOnline And Not bAnimation Then Return False
        bSpeedSample = False
        Return True
    End Function

    ''' <summary>Switches the unit's speed sampling off; the last sample stays, to be saved.</summary>
    Private Function DisableSpeedSample() As Boolean
        Return True
    End Function

    ''' <summary>Asks the unit for the tooth times of the last revolution.</summary>
    Private Sub StartSpeedSample()
        If bOnline Then SendBytes("d" & Chr(13))
    End Sub

    ''' <summary>
    ''' The tooth times of one cycle (720 degrees, two revolutions of the four-stroke unit): from
    ''' sData (tab separated ticks, first the timer clock) or, when sData is empty, from the unit's
    ''' reply (count word, timer clock long, one tick long per tooth); the tooth speeds follow from
    ''' the ticks (TicksToSpeed); the filters and the speed analysis follow, as in LoadSample, and while
    ''' recording (Rec Off shown) the sample is appended to the file.
    ''' </summary>
    Private Sub ReadSpeedSample(ByVal sData As String)
        Dim oTicks As New List(Of Integer)
        If sData <> "" Then
            Dim sField() As String = sData.Split(ChrW(9))
            sSample.lTimerClock = CInt(Val(sField(0)))
            For i As Integer = 1 To sField.Length - 1
                If sField(i).Trim <> "" Then oTicks.Add(CInt(Val(sField(i))))
            Next
        Else
            If Not bOnline Then Exit Sub
            lChecksum = 0
            If Not WaitForBytes(2, fGlobalTimeout) Then Exit Sub
            Dim lCount As Integer = ReadWord()
            If lCount <= 6 Then
                WaitAndTestChecksum(fGlobalTimeout)
                Exit Sub
            End If
            If Not WaitForBytes(lCount, fGlobalTimeout) Then Exit Sub
            sSample.lTimerClock = ReadLong()
            For i As Integer = 0 To (lCount - 6) \ 4 - 1
                oTicks.Add(ReadLong())
            Next
            WaitAndTestChecksum(fGlobalTimeout)
        End If
        If oTicks.Count = 0 Then Exit Sub
        If oTicks.Count <> sSample.wRevTeethNumber Then InitSpeedExamination(oTicks.Count)
        If sSample.lTimerClock > 0 Then fTicksToSpeed = 60.0 * sSample.lTimerClock / sSample.wRevTeethNumber
        Dim fSum As Double = 0
        For i As Integer = 0 To oTicks.Count - 1
            sSample.lTicks(i) = oTicks(i)
            sSample.fInjectSpeed(i) = TicksToSpeed(1, oTicks(i))
            y1(i + 1) = sSample.fInjectSpeed(i)
            fSum += sSample.fInjectSpeed(i)
        Next
        sSample.fInjectSpeed(oTicks.Count) = sSample.fInjectSpeed(0)
        fAverageSpeed = fSum / oTicks.Count
        lblCurrentSpeed.Text = Format(fAverageSpeed, sGraph(1).sFormat)
        sGraphOut.fGraphMax(1) = fAverageSpeed + fSpeedRange
        sGraphOut.fGraphMin(1) = fAverageSpeed - fSpeedRange
        bSpeedSample = True
        If chkToothFilter.CheckState = CheckState.Checked Then ToothFilter()
        If chkAverageFilter.CheckState = CheckState.Checked Then AverageFilter(wAverageFilterSize)
        If chkMisfire.CheckState = CheckState.Checked Then SpeedAnalysis()
        If bRecordingOn Then SaveSample()
    End Sub

    ''' <summary>
    ''' Speed per cylinder: the revolution is split into one part per cylinder; each part gives
    ''' its mean speed and its spread (max - min); the largest spread and the mean are kept.
    ''' </summary>
    Private Sub SpeedAnalysis()
        Dim n As Integer = sSample.wRevTeethNumber
        Dim wCyl As Integer = Math.Max(1, Math.Min(40, wCylinder(0) + wCylinder(1)))
        If n < wCyl Or sSample.fInjectSpeed Is Nothing Then Exit Sub
        sSpeed.fMaxVariance = 0
        sSpeed.fAnaAverage = 0
        sSpeed.fAnaMax = 0
        For c As Integer = 0 To wCyl - 1
            Dim iFrom As Integer = c * n \ wCyl, iTo As Integer = (c + 1) * n \ wCyl - 1
            Dim fMin As Double = Double.MaxValue, fMax As Double = Double.MinValue, fSum As Double = 0
            For i As Integer = iFrom To iTo
                fSum += sSample.fInjectSpeed(i)
                fMin = Math.Min(fMin, sSample.fInjectSpeed(i))
                fMax = Math.Max(fMax, sSample.fInjectSpeed(i))
            Next
            sSpeed.fSpeed(c) = fSum / (iTo - iFrom + 1)
            sSpeed.fVariance(c) = fMax - fMin
            sSpeed.fTime(c) = fCrankAngle(iFrom)
            sSpeed.fMaxVariance = Math.Max(sSpeed.fMaxVariance, sSpeed.fVariance(c))
            sSpeed.fAnaMax = Math.Max(sSpeed.fAnaMax, sSpeed.fSpeed(c))
            sSpeed.fAnaAverage += sSpeed.fSpeed(c) / wCyl
        Next
        sSpeed.wEvalSize = CShort(wCyl)
    End Sub

    ''' <summary>The revolution in the chart: tooth speeds over the crank angle and the cylinder speeds (the filters draw their own).</summary>
    Private Sub PaintSpeedAnalysis()
        Dim n As Integer = sSample.wRevTeethNumber
        If n < 1 Or sSample.fInjectSpeed Is Nothing Then Exit Sub
        With chaGraph
            .ChartArea.AxisY.Min = sGraphOut.fGraphMin(1)
            .ChartArea.AxisY.Max = sGraphOut.fGraphMax(1)
            Dim fX(n) As Double, fY(n) As Double
            For i As Integer = 0 To n
                fX(i) = fCrankAngle(i)
                fY(i) = sSample.fInjectSpeed(i)
            Next
            With .ChartGroups(0).ChartData(kchaOriginalIndex)
                .X.CopyDataIn(fX) : .Y.CopyDataIn(fY) : .PointData.Length = n + 1
            End With
            If sSpeed.wEvalSize > 0 Then
                Dim fCX(sSpeed.wEvalSize - 1) As Double, fCY(sSpeed.wEvalSize - 1) As Double
                For c As Integer = 0 To sSpeed.wEvalSize - 1
                    fCX(c) = sSpeed.fTime(c)
                    fCY(c) = sSpeed.fSpeed(c)
                Next
                With .ChartGroups(0).ChartData(kchaSpeedAnalysisIndex)
                    .X.CopyDataIn(fCX) : .Y.CopyDataIn(fCY) : .PointData.Length = sSpeed.wEvalSize
                End With
            End If
        End With
    End Sub

    ''' <summary>Harmonic analysis of the sample (wFourierCount points): amplitude and phase of the orders 0..wFourierCount/2-1 (discrete Fourier sums).</summary>
    Private Sub GetFFT()
        Dim n As Integer = sSample.wRevTeethNumber
        If n < 2 Or sSample.fInjectSpeed Is Nothing Then Exit Sub
        wFourierCount = CShort(n)
        Dim wMax As Integer = n \ 2 - 1
        ReDim sFFT(wMax)
        For k As Integer = 0 To wMax
            Dim fRe As Double = 0, fIm As Double = 0
            For i As Integer = 0 To n - 1
                Dim fAngle As Double = 2 * Math.PI * k * i / n
                fRe += sSample.fInjectSpeed(i) * Math.Cos(fAngle)
                fIm -= sSample.fInjectSpeed(i) * Math.Sin(fAngle)
            Next
            sFFT(k).fAmplitude = If(k = 0, 1, 2) * Math.Sqrt(fRe * fRe + fIm * fIm) / n
            sFFT(k).fPhi = Math.Atan2(fIm, fRe) * 180 / Math.PI
        Next
    End Sub

    ''' <summary>The Fourier curve: the speed rebuilt from the orders 0 to wOrderMax of the spectrum (sFFT) over the crank angle.</summary>
    Private Sub PaintFourierCurve()
        Dim n As Integer = sSample.wRevTeethNumber
        If sFFT Is Nothing Then Exit Sub
        ReDim fCrankSpeedFourier(n)
        For i As Integer = 0 To n
            For k As Integer = 0 To Math.Min(wOrderMax, UBound(sFFT))
                fCrankSpeedFourier(i) += sFFT(k).fAmplitude * Math.Cos(2 * Math.PI * k * i / n + sFFT(k).fPhi * Math.PI / 180)
            Next
        Next
        With chaGraph.ChartGroups(0).ChartData(kchaCrankSpeedFourierIndex)
            .X.CopyDataIn(fCrankAngle) : .Y.CopyDataIn(fCrankSpeedFourier) : .PointData.Length = n + 1
        End With
    End Sub

    ''' <summary>Begin of injection of each cylinder, bank A then bank B (set wInjectExamineSetNumber), as vertical lines over the revolution.</summary>
    Private Sub UpdateInjectionTiming()
        Dim wCyl As Integer = wCylinder(0) + wCylinder(1)
        If wCyl < 1 Or sMVCNumber.lBeginCorr Is Nothing Then Exit Sub
        Dim fX(3 * wCyl - 1) As Double, fY(3 * wCyl - 1) As Double
        For c As Integer = 0 To wCyl - 1
            Dim lIndex As Integer = GetParamIndexOfNumber(If(c < wCylinder(0), sMVCNumber.lBeginCorr(0) + c, sMVCNumber.lBeginCorr(1) + c - wCylinder(0)))
            Dim fAngle As Double = c * If(bTwoOrFourStroke, 360, 720) / wCyl + If(lIndex > 0, sParams(lIndex).fValue, 0)
            fX(3 * c) = fAngle : fY(3 * c) = chaGraph.ChartArea.AxisY.Min
            fX(3 * c + 1) = fAngle : fY(3 * c + 1) = chaGraph.ChartArea.AxisY.Max
            fX(3 * c + 2) = fAngle : fY(3 * c + 2) = chaGraph.ChartArea.AxisY.Min
        Next
        With chaGraph.ChartGroups(0).ChartData(kchaTimingIndex)
            .X.CopyDataIn(fX) : .Y.CopyDataIn(fY) : .PointData.Length = fX.Length
        End With
    End Sub

    ''' <summary>The crosshair at the mouse (or at pPos): crank angle and speed of the nearest tooth.</summary>
    Private Sub CrossHair(ByVal pPos As Point)
        Dim n As Integer = sSample.wRevTeethNumber
        If n < 1 Or fCrankAngle Is Nothing Then Exit Sub
        Dim pPoint As Point = If(pPos.IsEmpty, chaGraph.PointToClient(MousePosition), pPos)
        Dim fX, fY As Double
        If Not chaGraph.ChartGroups(0).CoordToDataCoord(pPoint.X, pPoint.Y, fX, fY) Then Exit Sub
        With chaGraph.ChartGroups(0).ChartData(kchaCrossHairIndex)
            .PointData.Length = 5
            .X(0) = chaGraph.ChartArea.AxisX.Min : .Y(0) = fY
            .X(1) = chaGraph.ChartArea.AxisX.Max : .Y(1) = fY
            .X(3) = fX : .Y(3) = chaGraph.ChartArea.AxisY.Min
            .X(4) = fX : .Y(4) = chaGraph.ChartArea.AxisY.Max
        End With
        Dim i As Integer = CInt(Math.Max(0, Math.Min(n, Math.Round(fX / (fCrankAngle(1) - fCrankAngle(0))))))
        lblCurrentCrank.Text = Format(fCrankAngle(i), "0.0")
        lblCursorSpeed.Text = Format(sSample.fInjectSpeed(i), sGraph(1).sFormat)
    End Sub

End Class
