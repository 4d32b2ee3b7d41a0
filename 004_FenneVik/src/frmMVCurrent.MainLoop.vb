Imports C1.Win.C1Chart

Partial Friend Class frmMVCurrent

    ''' <summary>Largest number of samples of one current curve.</summary>
    Private Const kMaxSamples As Short = 512

    ''' <summary>The window's pass of the main loop (frmMain.MainTimer_Tick, online): a new sample while the picture runs.</summary>
    Public Sub MainLoop()
        Try
            If bPictureUpdate And bOnline Then
                If Not bLastPictureUpdate Then
                    bLastPictureUpdate = True
                    lLastSampleTime = GetWinMsTimer()
                End If
                GetSample()
                If bGotNewSample Then
                    chaGraph.ChartGroups(0).ChartData(0).Display = SeriesDisplayEnum.Show
                    If chkCurrentGradient.CheckState = CheckState.Checked Then CalculateGradient()
                    chkShowReference.Enabled = True
                    chkCurrentGradient.Enabled = True
                End If
            ElseIf bLastPictureUpdate Then
                bLastPictureUpdate = False
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>Arrays of the samples, the adjust values and the axes before the unit's values are known.</summary>
    Private Sub InitForm()
        ReDim fTime(kMaxSamples - 1)
        ReDim fMVCurrent(kMaxSamples - 1)
        ReDim fGradientTime(kMaxSamples - 1)
        ReDim fMVCurrentGradient(kMaxSamples - 1)
        If lMVSetValueIndex Is Nothing Then ReDim lMVSetValueIndex(11)
        If fMVValue Is Nothing Then ReDim fMVValue(11)
        wSampleCount = 0
        wGradientCount = 0
        bGotNewSample = False
        bGotFirstSample = False
        sGraph(0).fParMin = 0 : sGraph(0).fParMax = 10 : sGraph(0).sFormat = "0.00"
        sGraph(1).fParMin = 0 : sGraph(1).fParMax = 30 : sGraph(1).sFormat = "0.0"
        sGraph(2).fParMin = -10 : sGraph(2).fParMax = 10 : sGraph(2).sFormat = "0.0"
    End Sub

    ''' <summary>Limits, resolution, cylinder and the curves shown as SaveIni keeps them.</summary>
    Private Sub LoadIni()
        Dim sSec As String = "MVCurrent"
        Dim sKeys() As String = {"TimeBase", "Current", "CurGrad"}
        For i As Integer = 0 To 2
            sGraphOut.fGraphMin(i) = CDbl(GetRegistry(sSec, sKeys(i) & "Min", sGraph(i).fParMin))
            sGraphOut.fGraphMax(i) = CDbl(GetRegistry(sSec, sKeys(i) & "Max", sGraph(i).fParMax))
            If sGraphOut.fGraphMax(i) <= sGraphOut.fGraphMin(i) Then
                sGraphOut.fGraphMin(i) = sGraph(i).fParMin
                sGraphOut.fGraphMax(i) = sGraph(i).fParMax
            End If
            If i < txtMin.Count Then txtMin(i).Text = Format(sGraphOut.fGraphMin(i), sGraph(i).sFormat)
            If i < txtMax.Count Then txtMax(i).Text = Format(sGraphOut.fGraphMax(i), sGraph(i).sFormat)
        Next
        wResolutionNo = CShort(GetRegistry(sSec, "Resolution", 1))
        wCylIndex = CShort(GetRegistry(sSec, "Cylinder", 1))
        wSampleStart = CShort(GetRegistry(sSec, "SampleStart", 0))
        chkShowTiming.CheckState = CType(CInt(GetRegistry(sSec, "ShowTiming", 0)), CheckState)
        chkShowInjectValues.CheckState = CType(CInt(GetRegistry(sSec, "ShowInjectValues", 0)), CheckState)
        SetAxes()
    End Sub

    ''' <summary>The chart axes from sGraphOut (time, current, gradient on the right).</summary>
    Private Sub SetAxes()
        With chaGraph.ChartArea
            .AxisX.Min = sGraphOut.fGraphMin(0) : .AxisX.Max = sGraphOut.fGraphMax(0)
            .AxisY.Min = sGraphOut.fGraphMin(1) : .AxisY.Max = sGraphOut.fGraphMax(1)
            .AxisY2.Min = sGraphOut.fGraphMin(2) : .AxisY2.Max = sGraphOut.fGraphMax(2)
        End With
    End Sub

    ''' <summary>
    ''' The cylinders of the unit (both banks, from the MVC cylinder parameters), the cylinder
    ''' list, the timing and adjust parameters; shows the adjust values.
    ''' </summary>
    Private Sub CheckAndInitMVCurrent()
        Try
            With sMVCNumber
                If .lDeliveryBegin Is Nothing Then .Initialize()
                wCylinderMax(0) = CShort(Math.Max(0, Math.Min(12, ParamValueByNumber(.lCylBankA))))
                wCylinderMax(1) = CShort(Math.Max(0, Math.Min(12, ParamValueByNumber(.lCylBankB))))
                lRiseTimeParNo = .lRiseTime
                lFlyTimeParNo = .lFlyTime(0)
            End With
            If wCylinderMax(0) + wCylinderMax(1) = 0 Then wCylinderMax(0) = 1
            udCylNo.SelectedIndex = -1   ' Mono's Items.Clear keeps the old index
            udCylNo.Items.Clear()
            For i As Integer = wCylinderMax(0) + wCylinderMax(1) To 1 Step -1
                udCylNo.Items.Add(CStr(i))
            Next
            If wCylIndex < 1 Or wCylIndex > wCylinderMax(0) + wCylinderMax(1) Then wCylIndex = 1
            udCylNo.SelectedIndex = wCylinderMax(1) + wCylinderMax(0) - wCylIndex
            CheckParamChange()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Value of parameter lNumber in the table (0 when it does not exist).</summary>
    Private Function ParamValueByNumber(ByVal lNumber As Integer) As Double
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        Return If(lIndex > 0, sParams(lIndex).fValue, 0)
    End Function

    ''' <summary>The adjust values (lMVSetValueIndex) and timing values read again and shown.</summary>
    Private Sub CheckParamChange()
        If lMVSetValueIndex Is Nothing Then Exit Sub
        For i As Integer = 0 To Math.Min(UBound(lMVSetValueIndex), txtAdjustValue.Count - 1)
            Dim lIndex As Integer = lMVSetValueIndex(i)
            If lIndex <= 0 Then Continue For
            If bOnline Then GetValue(sParams(lIndex).lNumber)
            fMVValue(i) = sParams(lIndex).fValue
            txtAdjustValue(i).Text = GetParamFormat(lIndex, fMVValue(i), False)
        Next
        If bOnline Then
            If lRiseTimeParNo > 0 Then GetValue(lRiseTimeParNo)
            If lFlyTimeParNo > 0 Then GetValue(lFlyTimeParNo)
        End If
        fRiseTime = ParamValueByNumber(lRiseTimeParNo)
        fFlyTime = ParamValueByNumber(lFlyTimeParNo)
        UpdateInjectValues()
        UpdateTimingValues()
    End Sub

    ''' <summary>Window title: the measurement and the cylinder shown.</summary>
    Private Sub ShowFormCaption()
        Me.Text = sLanguage(1955) & " - " & sLanguage(1967) & " " & CStr(wCylIndex)
    End Sub

    ''' <summary>Tells the unit what to sample: cylinder, resolution and the injection to start with.</summary>
    Private Sub SetSampleInfo()
        If Not bOnline Then Exit Sub
        SendBytes("d" & Chr(11) & Chr(wCylIndex And 255) & Chr(wResolutionNo And 255) & Chr(wSampleStart And 255) & Chr(0))
        GetResponse(fGlobalTimeout)
        bGotFirstSample = False
        lLastSampleTime = GetWinMsTimer()
    End Sub

    ''' <summary>
    ''' The unit's reply to StartSample: count word, sample time (µs) word, then one current word
    ''' per sample (mA); the curve goes into series 0.
    ''' </summary>
    Private Sub ReadSample()
        bGotNewSample = False
        lChecksum = 0
        If Not WaitForBytes(2, fGlobalTimeout) Then Exit Sub
        Dim lCount As Integer = ReadWord()
        If lCount <= 2 Then
            WaitAndTestChecksum(fGlobalTimeout)
            Exit Sub
        End If
        If Not WaitForBytes(lCount, fGlobalTimeout) Then Exit Sub
        fSampleDeltaTime = ReadWord() / 1000.0
        wSampleCount = CShort(Math.Min(kMaxSamples, Math.Max(0, (lCount - 4) \ 2)))
        For i As Integer = 0 To wSampleCount - 1
            fTime(i) = i * fSampleDeltaTime
            fMVCurrent(i) = ReadWord() / 1000.0
        Next
        WaitAndTestChecksum(fGlobalTimeout)
        If wSampleCount = 0 Then Exit Sub
        With chaGraph.ChartGroups(0).ChartData(0)
            .X.CopyDataIn(fTime.Take(wSampleCount).ToArray)
            .Y.CopyDataIn(fMVCurrent.Take(wSampleCount).ToArray)
            .PointData.Length = wSampleCount
        End With
        lDeltaSampleTime = GetWinMsTimer() - lLastSampleTime
        lLastSampleTime = GetWinMsTimer()
        lblScanRate.Text = CStr(lDeltaSampleTime)
        If fRiseTime > 0 Then lblRiseTime.Text = Format(fRiseTime, "0.00")
        If fFlyTime > 0 Then lblFlyTime.Text = Format(fFlyTime, "0.00")
        lblAverageCurrent.Text = Format(fMVCurrent.Take(wSampleCount).Average(), "0.00")
        bGotNewSample = True
        bGotFirstSample = True
    End Sub

    ''' <summary>Shows cylinder wNewCyl (1 = first of bank A): new caption, new sample order.</summary>
    Private Sub SetNewCylinder(ByVal wNewCyl As Integer)
        If wNewCyl < 1 Or wNewCyl > wCylinderMax(0) + wCylinderMax(1) Then Exit Sub
        wCylIndex = CShort(wNewCyl)
        wBankNo = CShort(If(wCylIndex > wCylinderMax(0), 1, 0))
        wCylinderNo = CShort(If(wBankNo = 0, wCylIndex, wCylIndex - wCylinderMax(0)))
        Dim wListIndex As Integer = wCylinderMax(1) + wCylinderMax(0) - wCylIndex
        If udCylNo.SelectedIndex <> wListIndex Then udCylNo.SelectedIndex = wListIndex
        ShowFormCaption()
        SetSampleInfo()
    End Sub

    ''' <summary>The current gradient (dI/dt) of the curve, over two samples, into group 1 series 0.</summary>
    Private Sub CalculateGradient()
        wGradientCount = CShort(Math.Max(0, wSampleCount - 1))
        For i As Integer = 0 To wGradientCount - 1
            fGradientTime(i) = (fTime(i) + fTime(i + 1)) / 2
            fMVCurrentGradient(i) = If(fTime(i + 1) = fTime(i), 0, (fMVCurrent(i + 1) - fMVCurrent(i)) / (fTime(i + 1) - fTime(i)))
        Next
        With chaGraph.ChartGroups(1).ChartData(0)
            .X.CopyDataIn(fGradientTime.Take(wGradientCount).ToArray)
            .Y.CopyDataIn(fMVCurrentGradient.Take(wGradientCount).ToArray)
            .PointData.Length = wGradientCount
        End With
    End Sub

End Class
