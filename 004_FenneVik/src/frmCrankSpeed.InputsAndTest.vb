' Handles the crank-speed form's inputs: the axis-limit, speed-range, Fourier order and amplitude
' boxes, the sample-number spinner and the form load, plus the Fourier bar drawing, the crosshair
' series and a routine that runs built-in speed data through the FFT and the graph. Each text box
' follows one path: Enter selects its text via BeginInvoke, Leave replays an Enter key press into
' the box's KeyPress handler, and KeyPress keeps the typed value only if it passes its check,
' writes the kept value back into the box and redraws. The handlers share form fields
' (fSpeedRange, wOrderMax, fAmplitudeMax, the sGraphOut limits) that frmCrankSpeed_Load fills from
' the registry. Redraws wait until Load has set bFormIsLoaded. PaintFourierGrid sets the axes and
' fFourierAmplitudeMax that PaintFourierAmplitude scales by, so the handlers call it first.
Option Strict Off
Option Explicit On
Imports C1.Win.C1Chart

Partial Friend Class frmCrankSpeed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The select-all is posted with BeginInvoke so it runs after the focus change has finished;
    ''' done inside the Enter event itself, the caret placement from a mouse click could undo it.
    ''' Only boxes 0 and 1 of the array are selected; the index is captured by the lambda.
    ''' </summary>
    Private Sub txtMax_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtMax.Enter
        Dim index As Short = CShort(Me.txtMax.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)))
        BeginInvoke(New Action(Sub()
                                   Select Case True
                                       Case index = 0
                                           AS_module.SelectAllText(txtMax(0))
                                       Case index = 1
                                           AS_module.SelectAllText(txtMax(1))
                                   End Select
                               End Sub))
    End Sub

    ''' <summary>
    ''' Leaving the box commits it exactly like pressing Enter: a synthetic Enter key press goes
    ''' through txtMax_KeyPress, which checks the text, restores the kept limit if the text is
    ''' rejected, and redraws.
    ''' </summary>
    Private Sub txtMax_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtMax.Leave
        Dim index As Short = CShort(Me.txtMax.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)))
        txtMax_KeyPress(txtMax(index), New KeyPressEventArgs(ChrW(Keys.Enter)))
    End Sub

    ''' <summary>
    ''' Same deferred select-all as txtMax_Enter, for the lower-limit boxes 0 and 1.
    ''' </summary>
    Private Sub txtMin_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtMin.Enter
        Dim index As Short = CShort(Me.txtMin.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)))
        BeginInvoke(New Action(Sub()
                                   Select Case True
                                       Case index = 0
                                           AS_module.SelectAllText(txtMin(0))
                                       Case index = 1
                                           AS_module.SelectAllText(txtMin(1))
                                   End Select
                               End Sub))
    End Sub

    ''' <summary>
    ''' Commits the lower limit on leaving, through the same Enter path as txtMin_KeyPress.
    ''' </summary>
    Private Sub txtMin_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtMin.Leave
        Dim index As Short = CShort(Me.txtMin.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)))
        txtMin_KeyPress(txtMin(index), New KeyPressEventArgs(ChrW(Keys.Enter)))
    End Sub

    ''' <summary>
    ''' Posted with BeginInvoke for the same reason as the limit boxes, so a click into the box
    ''' still ends with all its text selected.
    ''' </summary>
    Private Sub txtOrder_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtOrder.Enter
        BeginInvoke(New Action(Sub()
                                   AS_module.SelectAllText(txtOrder)
                               End Sub))
    End Sub

    ''' <summary>
    ''' Up and Down step the order without typing: the result of GetValueStep for this key is added
    ''' to wOrderMax, and the sum is written as text (Option Strict Off allows this). It is then
    ''' committed through txtOrder_KeyPress so the 1 to Short.MaxValue check applies; if
    ''' GetValueStep returns 1, an order of 12 becomes 13.
    ''' </summary>
    Private Sub txtOrder_KeyDown(eventSender As Object, eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtOrder.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Or eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
            txtOrder.Text = wOrderMax + GetValueStep(eventArgs, False)
            txtOrder_KeyPress(txtOrder, New KeyPressEventArgs(ChrW(Keys.Enter)))
        End If
    End Sub

    ''' <summary>
    ''' Leaving the amplitude box applies or rejects its text through txtAmplitude_KeyPress, the
    ''' same as Enter.
    ''' </summary>
    Private Sub txtAmplitude_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtAmplitude.Leave
        txtAmplitude_KeyPress(txtAmplitude, New KeyPressEventArgs(ChrW(Keys.Enter)))
    End Sub

    Private Sub txtAmplitude_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtAmplitude.Enter
        BeginInvoke(New Action(Sub()
                                   AS_module.SelectAllText(txtAmplitude)
                               End Sub))
    End Sub

    ''' <summary>
    ''' Leaving the order box commits it through txtOrder_KeyPress, so the order limits and the
    ''' Fourier redraw apply.
    ''' </summary>
    Private Sub txtOrder_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtOrder.Leave
        txtOrder_KeyPress(txtOrder, New KeyPressEventArgs(ChrW(Keys.Enter)))
    End Sub

    Sub CheckVCP()
    End Sub

    Private Sub SaveVCP()
    End Sub

    ''' <summary>
    ''' StartSpeedSample is called before ReadSpeedSample, and a local string is passed to the read.
    ''' </summary>
    Private Sub GetSpeedSample()
        StartSpeedSample()
        Dim strSample As String = ""
        ReadSpeedSample(strSample)
    End Sub

    ''' <summary>
    ''' Runs one of two built-in sets of 120 speed values through the same steps a recorded sample
    ''' takes: InitSpeedExamination with 120 samples, the tick conversion, GetFFT and PaintGraphNew.
    ''' wMode 0 and 1 differ only in the values written.
    ''' </summary>
    Private Sub Test(wMode As Short)
        Dim fSamplesPerSec As Double
        ' Set 0 lies between 448.11 and 531.73, with four dips to about 450 roughly every 30
        ' samples (near indices 21, 50, 81 and 110).
        If wMode = 0 Then
            fSamplesPerSec = 120
            InitSpeedExamination(fSamplesPerSec)
            sSample.fInjectSpeed(0) = 522.72
            sSample.fInjectSpeed(1) = 526.66
            sSample.fInjectSpeed(2) = 531.46
            sSample.fInjectSpeed(3) = 530.92
            sSample.fInjectSpeed(4) = 531.73
            sSample.fInjectSpeed(5) = 530.92
            sSample.fInjectSpeed(6) = 529.58
            sSample.fInjectSpeed(7) = 529.05
            sSample.fInjectSpeed(8) = 525.08
            sSample.fInjectSpeed(9) = 521.42
            sSample.fInjectSpeed(10) = 519.1
            sSample.fInjectSpeed(11) = 515.78
            sSample.fInjectSpeed(12) = 509.76
            sSample.fInjectSpeed(13) = 504.61
            sSample.fInjectSpeed(14) = 499.8
            sSample.fInjectSpeed(15) = 492.29
            sSample.fInjectSpeed(16) = 481.88
            sSample.fInjectSpeed(17) = 477.06
            sSample.fInjectSpeed(18) = 470.64
            sSample.fInjectSpeed(19) = 459.5
            sSample.fInjectSpeed(20) = 455.51
            sSample.fInjectSpeed(21) = 451.78
            sSample.fInjectSpeed(22) = 453.73
            sSample.fInjectSpeed(23) = 465.83
            sSample.fInjectSpeed(24) = 474.25
            sSample.fInjectSpeed(25) = 484.11
            sSample.fInjectSpeed(26) = 506.07
            sSample.fInjectSpeed(27) = 502.19
            sSample.fInjectSpeed(28) = 512.5 '165,52644
            sSample.fInjectSpeed(29) = 518.58 'Not
            sSample.fInjectSpeed(30) = 521.42 'Not
            sSample.fInjectSpeed(31) = 526.92 '174,74351
            sSample.fInjectSpeed(32) = 527.19 'hier
            sSample.fInjectSpeed(33) = 526.66
            sSample.fInjectSpeed(34) = 528.25
            sSample.fInjectSpeed(35) = 530.39
            sSample.fInjectSpeed(36) = 527.98
            sSample.fInjectSpeed(37) = 525.34
            sSample.fInjectSpeed(38) = 525.08
            sSample.fInjectSpeed(39) = 522.46
            sSample.fInjectSpeed(40) = 518.84
            sSample.fInjectSpeed(41) = 517.05
            sSample.fInjectSpeed(42) = 509.26
            sSample.fInjectSpeed(43) = 505.58
            sSample.fInjectSpeed(44) = 500.99
            sSample.fInjectSpeed(45) = 492.98
            sSample.fInjectSpeed(46) = 486.13
            sSample.fInjectSpeed(47) = 479.02
            sSample.fInjectSpeed(48) = 469.58
            sSample.fInjectSpeed(49) = 456.5
            sSample.fInjectSpeed(50) = 448.88
            sSample.fInjectSpeed(51) = 450.61
            sSample.fInjectSpeed(52) = 456.3
            sSample.fInjectSpeed(53) = 468.95
            sSample.fInjectSpeed(54) = 475.33
            sSample.fInjectSpeed(55) = 486.35
            sSample.fInjectSpeed(56) = 494.61 'Not
            sSample.fInjectSpeed(57) = 507.05 '183,60109
            sSample.fInjectSpeed(58) = 508.28
            sSample.fInjectSpeed(59) = 520.9 'Not
            sSample.fInjectSpeed(60) = 520.9
            sSample.fInjectSpeed(61) = 524.55
            sSample.fInjectSpeed(62) = 529.58
            sSample.fInjectSpeed(63) = 528.52 '170,109528
            sSample.fInjectSpeed(64) = 529.32
            sSample.fInjectSpeed(65) = 528.52
            sSample.fInjectSpeed(66) = 527.45
            sSample.fInjectSpeed(67) = 526.66
            sSample.fInjectSpeed(68) = 522.98
            sSample.fInjectSpeed(69) = 519.1 'Not
            sSample.fInjectSpeed(70) = 517.3 '192,275524
            sSample.fInjectSpeed(71) = 513.5 'Not
            sSample.fInjectSpeed(72) = 508.52 '185,061951
            sSample.fInjectSpeed(73) = 503.16
            sSample.fInjectSpeed(74) = 499.08 'Not
            sSample.fInjectSpeed(75) = 491.14 '187,91470
            sSample.fInjectSpeed(76) = 481.66
            sSample.fInjectSpeed(77) = 476.84 'Not
            sSample.fInjectSpeed(78) = 470.64 '186,979385
            sSample.fInjectSpeed(79) = 459.7 'hier
            sSample.fInjectSpeed(80) = 455.9
            sSample.fInjectSpeed(81) = 451.78
            sSample.fInjectSpeed(82) = 453.73
            sSample.fInjectSpeed(83) = 465.62 'verklebt mit 24
            sSample.fInjectSpeed(84) = 474.25 'Not
            sSample.fInjectSpeed(85) = 485.23 '169,711151
            sSample.fInjectSpeed(86) = 507.78 '171,01311
            sSample.fInjectSpeed(87) = 503.4
            sSample.fInjectSpeed(88) = 513.76
            sSample.fInjectSpeed(89) = 520.13
            sSample.fInjectSpeed(90) = 522.98
            sSample.fInjectSpeed(91) = 527.98
            sSample.fInjectSpeed(92) = 528.25
            sSample.fInjectSpeed(93) = 527.72
            sSample.fInjectSpeed(94) = 528.78
            sSample.fInjectSpeed(95) = 530.92
            sSample.fInjectSpeed(96) = 527.98
            sSample.fInjectSpeed(97) = 525.87 'Not
            sSample.fInjectSpeed(98) = 525.08
            sSample.fInjectSpeed(99) = 522.2 'ca40
            sSample.fInjectSpeed(100) = 518.58
            sSample.fInjectSpeed(101) = 516.29
            sSample.fInjectSpeed(102) = 508.28
            sSample.fInjectSpeed(103) = 504.85
            sSample.fInjectSpeed(104) = 499.8
            sSample.fInjectSpeed(105) = 491.83
            sSample.fInjectSpeed(106) = 485.0
            sSample.fInjectSpeed(107) = 477.71
            sSample.fInjectSpeed(108) = 468.32
            sSample.fInjectSpeed(109) = 455.31
            sSample.fInjectSpeed(110) = 448.11
            sSample.fInjectSpeed(111) = 448.88
            sSample.fInjectSpeed(112) = 453.34
            sSample.fInjectSpeed(113) = 467.49
            sSample.fInjectSpeed(114) = 474.47
            sSample.fInjectSpeed(115) = 486.58 '169,963
            sSample.fInjectSpeed(116) = 495.08
            sSample.fInjectSpeed(117) = 507.78
            sSample.fInjectSpeed(118) = 508.77
            sSample.fInjectSpeed(119) = 522.2
        End If
        ' Set 1 ranges from 442.44 (index 60) to 542.46 (index 74).
        If wMode = 1 Then
            fSamplesPerSec = 120
            InitSpeedExamination(fSamplesPerSec)
            sSample.fInjectSpeed(0) = 465.83
            sSample.fInjectSpeed(1) = 467.49
            sSample.fInjectSpeed(2) = 469.58
            sSample.fInjectSpeed(3) = 478.15
            sSample.fInjectSpeed(4) = 479.24
            sSample.fInjectSpeed(5) = 484.33
            sSample.fInjectSpeed(6) = 487.71
            sSample.fInjectSpeed(7) = 495.78
            sSample.fInjectSpeed(8) = 493.68
            sSample.fInjectSpeed(9) = 502.19
            sSample.fInjectSpeed(10) = 502.19
            sSample.fInjectSpeed(11) = 503.88
            sSample.fInjectSpeed(12) = 508.03
            sSample.fInjectSpeed(13) = 507.05 'hier
            sSample.fInjectSpeed(14) = 508.28
            sSample.fInjectSpeed(15) = 508.77
            sSample.fInjectSpeed(16) = 509.02
            sSample.fInjectSpeed(17) = 510.01
            sSample.fInjectSpeed(18) = 508.77
            sSample.fInjectSpeed(19) = 506.31
            sSample.fInjectSpeed(20) = 506.8
            sSample.fInjectSpeed(21) = 506.31
            sSample.fInjectSpeed(22) = 502.67
            sSample.fInjectSpeed(23) = 500.75 'hier
            sSample.fInjectSpeed(24) = 498.85
            sSample.fInjectSpeed(25) = 493.91
            sSample.fInjectSpeed(26) = 486.35
            sSample.fInjectSpeed(27) = 483.21
            sSample.fInjectSpeed(28) = 478.8
            sSample.fInjectSpeed(29) = 468.95
            sSample.fInjectSpeed(30) = 464.79 'hier
            sSample.fInjectSpeed(31) = 459.7
            sSample.fInjectSpeed(32) = 461.32
            sSample.fInjectSpeed(33) = 473.18
            sSample.fInjectSpeed(34) = 481.66
            sSample.fInjectSpeed(35) = 492.29
            sSample.fInjectSpeed(36) = 513.25 '166,2
            sSample.fInjectSpeed(37) = 507.05
            sSample.fInjectSpeed(38) = 516.03 'AllNot
            sSample.fInjectSpeed(39) = 521.16 '177,511658
            sSample.fInjectSpeed(40) = 522.2
            sSample.fInjectSpeed(41) = 525.34 'hier
            sSample.fInjectSpeed(42) = 524.03
            sSample.fInjectSpeed(43) = 522.2
            sSample.fInjectSpeed(44) = 522.2
            sSample.fInjectSpeed(45) = 522.46 'Not
            sSample.fInjectSpeed(46) = 518.58
            sSample.fInjectSpeed(47) = 515.52
            sSample.fInjectSpeed(48) = 514.01 'Not
            sSample.fInjectSpeed(49) = 510.26 '187,219954
            sSample.fInjectSpeed(50) = 506.56 'hier
            sSample.fInjectSpeed(51) = 504.12
            sSample.fInjectSpeed(52) = 496.96
            sSample.fInjectSpeed(53) = 492.98
            sSample.fInjectSpeed(54) = 489.07
            sSample.fInjectSpeed(55) = 482.33
            sSample.fInjectSpeed(56) = 475.76
            sSample.fInjectSpeed(57) = 470.0
            sSample.fInjectSpeed(58) = 461.93
            sSample.fInjectSpeed(59) = 450.03
            sSample.fInjectSpeed(60) = 442.44 'hier
            sSample.fInjectSpeed(61) = 443.75
            sSample.fInjectSpeed(62) = 450.61
            sSample.fInjectSpeed(63) = 466.45
            sSample.fInjectSpeed(64) = 475.54 'hier
            sSample.fInjectSpeed(65) = 489.53
            sSample.fInjectSpeed(66) = 499.8 'Not
            sSample.fInjectSpeed(67) = 514.01 '185,908
            sSample.fInjectSpeed(68) = 516.54
            sSample.fInjectSpeed(69) = 531.19
            sSample.fInjectSpeed(70) = 531.19
            sSample.fInjectSpeed(71) = 536.36
            sSample.fInjectSpeed(72) = 541.62
            sSample.fInjectSpeed(73) = 541.62 'hier
            sSample.fInjectSpeed(74) = 542.46
            sSample.fInjectSpeed(75) = 542.18 'hier
            sSample.fInjectSpeed(76) = 540.5 'Not
            sSample.fInjectSpeed(77) = 539.95 '177,02665
            sSample.fInjectSpeed(78) = 536.36
            sSample.fInjectSpeed(79) = 531.46
            sSample.fInjectSpeed(80) = 529.32
            sSample.fInjectSpeed(81) = 524.81 'hier
            sSample.fInjectSpeed(82) = 518.84
            sSample.fInjectSpeed(83) = 512.25
            sSample.fInjectSpeed(84) = 507.05
            sSample.fInjectSpeed(85) = 497.9
            sSample.fInjectSpeed(86) = 486.8
            sSample.fInjectSpeed(87) = 480.12
            sSample.fInjectSpeed(88) = 472.33
            sSample.fInjectSpeed(89) = 459.5
            sSample.fInjectSpeed(90) = 452.95
            sSample.fInjectSpeed(91) = 447.92
            sSample.fInjectSpeed(92) = 449.07
            sSample.fInjectSpeed(93) = 459.7 'hier
            sSample.fInjectSpeed(94) = 466.03
            sSample.fInjectSpeed(95) = 475.76
            sSample.fInjectSpeed(96) = 497.43 'AllNot
            sSample.fInjectSpeed(97) = 493.22 '184,61348
            sSample.fInjectSpeed(98) = 503.64 'hier
            sSample.fInjectSpeed(99) = 510.5
            sSample.fInjectSpeed(100) = 515.02 'Not
            sSample.fInjectSpeed(101) = 521.16 '180,74758
            sSample.fInjectSpeed(102) = 523.5
            sSample.fInjectSpeed(103) = 524.29
            sSample.fInjectSpeed(104) = 527.72
            sSample.fInjectSpeed(105) = 531.73 'Not
            sSample.fInjectSpeed(106) = 531.19
            sSample.fInjectSpeed(107) = 530.92
            sSample.fInjectSpeed(108) = 532.54
            sSample.fInjectSpeed(109) = 530.92
            sSample.fInjectSpeed(110) = 530.39
            sSample.fInjectSpeed(111) = 529.58
            sSample.fInjectSpeed(112) = 523.76
            sSample.fInjectSpeed(113) = 521.16
            sSample.fInjectSpeed(114) = 517.56
            sSample.fInjectSpeed(115) = 510.75
            sSample.fInjectSpeed(116) = 504.12
            sSample.fInjectSpeed(117) = 497.43
            sSample.fInjectSpeed(118) = 487.48
            sSample.fInjectSpeed(119) = 473.61
        End If
        ' Slot 120 gets a copy of slot 0, so the 121 points below close the cycle. In set 0, slot
        ' 120 becomes 522.72.
        sSample.fInjectSpeed(CInt(fSamplesPerSec)) = sSample.fInjectSpeed(0)
        ' The tick values computed below scale with this clock value.
        sSample.lTimerClock = 4194304
        ' The loop runs from 0 to 120 inclusive, so it covers 121 points including the closing
        ' copy. y1 is shifted by one, so y1(1) holds sample 0.
        For i As Short = 0 To CShort(fSamplesPerSec)
            y1(i + 1) = sSample.fInjectSpeed(i)
            ' Each speed becomes a tick count: (120 / speed) / fSamplesPerSec * lTimerClock, plus
            ' 0.5 before CInt. With 120 samples the two 120s cancel; for 522.72 that gives 4194304
            ' / 522.72 ≈ 8023.998, so the stored value is 8024.
            sSample.lTicks(i) = CInt((120 / sSample.fInjectSpeed(i)) / fSamplesPerSec * sSample.lTimerClock + 0.5)
        Next i
        ' The speed axis (index 1) is centred on a fixed 500 here. With the default range of 20 it
        ' spans 480 to 520.
        fAverageSpeed = 500
        sGraphOut.fGraphMax(1) = fAverageSpeed + fSpeedRange
        sGraphOut.fGraphMin(1) = fAverageSpeed - fSpeedRange
        ' GetFFT runs with bFFTSample set, and bFFTSample stays set afterwards. bSpeedSample is
        ' True only while PaintGraphNew runs.
        bFFTSample = True
        GetFFT()
        bSpeedSample = True
        PaintGraphNew()
        bSpeedSample = False
    End Sub

    ''' <summary>
    ''' Draws orders 1 to wOrderMax from the sFFT results. Each order gets two points at the same X:
    ''' the scaled amplitude and its complement up to AxisY.Max.
    ''' </summary>
    Private Sub PaintFourierAmplitude()
        Dim i As Short
        Dim wOffs As Short = -1
        ' Nothing to show before the first FFT (GetFFT sets wFourierCount).
        If sFFT Is Nothing Then Exit Sub
        ' Orders above half the FFT point count minus one are not kept. With wFourierCount 120 the
        ' limit is 59, so an order of 80 becomes 59 and is written back to the box. The grid is
        ' then redrawn because its X axis spans wOrderMax.
        If wOrderMax > wFourierCount / 2 - 1 Then
            If wOrderMax > wFourierCount / 2 - 1 Then
                wOrderMax = wFourierCount / 2 - 1
                txtOrder.Text = wOrderMax
            End If
            PaintFourierGrid() 'y-Grid in Abhängigkeit vom Maximum
        End If
        ' ClusterWidth is set to wOrderMax, the number of orders drawn.
        chaGraphFourier.ChartGroups(0).Bar.ClusterWidth = wOrderMax
        With chaGraphFourier.ChartGroups(0).ChartData(0)
            ' wOffs starts at -1 and grows once per order, so order i writes indices 2i-2 and
            ' 2i-1. Order 1 uses 0 and 1, order 2 uses 2 and 3, and the array is sized to
            ' wOrderMax * 2.
            .PointData.Length = wOrderMax * 2
            For i = 1 To wOrderMax
                ' PaintFourierGrid sets AxisX.Max to wOrderMax, so this X comes out as i itself.
                .X(i + wOffs) = chaGraphFourier.ChartArea.AxisX.Max * i / wOrderMax
                ' AxisY.Max equals fFourierAmplitudeMax after PaintFourierGrid, so this height is
                ' the amplitude in axis units. With a maximum of 1.2 and an amplitude of 0.3, the
                ' two points get 0.3 and 0.9.
                .Y(i + wOffs) = chaGraphFourier.ChartArea.AxisY.Max * sFFT(i).fAmplitude / fFourierAmplitudeMax
                wOffs = wOffs + 1
                .X(i + wOffs) = chaGraphFourier.ChartArea.AxisX.Max * i / wOrderMax
                .Y(i + wOffs) = chaGraphFourier.ChartArea.AxisY.Max - chaGraphFourier.ChartArea.AxisY.Max * sFFT(i).fAmplitude / fFourierAmplitudeMax
            Next
        End With
    End Sub

    ''' <summary>
    ''' Series 8 of chaGraph is the crosshair. The mouse position goes from screen to chart client
    ''' to data coordinates. Points 0 and 1 draw a horizontal line across the full X axis at the
    ''' mouse Y, and points 3 and 4 draw a vertical line across the full Y axis at the mouse X;
    ''' point 2 is not written here.
    ''' </summary>
    Private Sub RelativeCrossHairOnOff(bOnOff As Boolean)
        Dim lDataX As Double
        Dim lDataY As Double
        Dim ptMouse As Point
        ptMouse = MousePosition
        ptMouse = Me.chaGraph.PointToClient(ptMouse)
        If bOnOff Then
            ' Repaint is off while the points change so the chart redraws once, after the series
            ' is shown.
            chaGraph.Repaint = False
            chaGraph.ChartGroups(0).CoordToDataCoord(ptMouse.X, ptMouse.Y, lDataX, lDataY)
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).X(0) = chaGraph.ChartArea.AxisX.Min
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).Y(0) = lDataY
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).X(1) = chaGraph.ChartArea.AxisX.Max
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).Y(1) = lDataY
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).X(3) = lDataX
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).Y(3) = chaGraph.ChartArea.AxisY.Min
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).X(4) = lDataX
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).Y(4) = chaGraph.ChartArea.AxisY.Max
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).Display = SeriesDisplayEnum.Show
            chaGraph.Repaint = True
        Else
            ' Switching off only hides the series; its points keep their last values until the
            ' next call with True.
            chaGraph.ChartGroups.Group0.ChartData.SeriesList(8).Display = SeriesDisplayEnum.Hidden
        End If
    End Sub

    ''' <summary>
    ''' Sets the Fourier chart axes. X runs from 0 to wOrderMax, and Y runs up to
    ''' fFourierAmplitudeMax, which PaintFourierAmplitude then uses to scale bar heights.
    ''' </summary>
    Private Sub PaintFourierGrid()
        Dim fXGridDelta As Double
        Dim fYGridDelta As Double
        fXGridDelta = GetGridDelta(0, wOrderMax, 15) 'Fixed für X-Achse auf 15 Kästchen
        ' The Y axis follows the amplitude maximum typed in txtAmplitude; a zero maximum is
        ' replaced by 10 before the grid step is derived from it.
        fFourierAmplitudeMax = fAmplitudeMax
        If fFourierAmplitudeMax = 0 Then fFourierAmplitudeMax = 10
        fYGridDelta = GetGridDelta(0, fFourierAmplitudeMax, 6)
        ' The Y maximum is raised to the next whole grid step above the typed value, even when the
        ' value already lies on a step. If GetGridDelta gives 0.2 for a maximum of 1, then Fix(5)
        ' + 1 = 6 steps, so the axis ends at 1.2.
        fFourierAmplitudeMax = (Fix(fFourierAmplitudeMax / fYGridDelta) + 1) * fYGridDelta
        With chaGraphFourier.ChartArea
            .AxisX.Alignment = StringAlignment.Far
            .AxisX.Min = 0
            .AxisX.Max = wOrderMax
            .AxisX.UnitMajor = fXGridDelta
            .AxisY.Min = 0
            .AxisY.Max = fFourierAmplitudeMax
            .AxisY.UnitMajor = fYGridDelta
        End With
    End Sub

    ''' <summary>
    ''' Enter (code 13) selects as many characters as Value.ToString has, starting at the first.
    ''' </summary>
    Private Sub udReload_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles udReload.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then udReload.Select(0, udReload.Value.ToString.Length)
    End Sub

    ''' <summary>
    ''' A mouse click selects the number the same way Enter does, so typing replaces it.
    ''' </summary>
    Private Sub udReload_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles udReload.MouseDown
        udReload.Select(0, udReload.Value.ToString.Length)
    End Sub

    ''' <summary>
    ''' Does nothing until Load has finished. The requested sample number is clamped to 1 to
    ''' lSamplesInFile; with 5 samples in the file, 8 becomes 5. ShowSample runs only when the
    ''' number differs from lSampleNo.
    ''' </summary>
    Private Sub udReload_ValueChanged(sender As Object, e As System.EventArgs) Handles udReload.ValueChanged
        Dim wTemp As Short
        If Me.bFormIsLoaded Then
            wTemp = Convert.ToInt16(udReload.Value)
            If wTemp < 1 Then wTemp = 1
            If wTemp > lSamplesInFile Then wTemp = lSamplesInFile
            If wTemp <> lSampleNo Then
                ShowSample(wTemp)
            End If
            ' Writing the clamped number back raises ValueChanged again only if clamping changed
            ' it; the second pass then sees a value already in range.
            udReload.Value = wTemp
        End If
    End Sub

    ''' <summary>
    ''' Deferred select-all, the same as the other input boxes.
    ''' </summary>
    Private Sub txtSpeedRange_Enter(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtSpeedRange.Enter
        BeginInvoke(New Action(Sub()
                                   AS_module.SelectAllText(txtSpeedRange)
                               End Sub))
    End Sub

    ''' <summary>
    ''' Leaving the box commits the speed range through txtSpeedRange_KeyPress.
    ''' </summary>
    Private Sub txtSpeedRange_Leave(eventSender As System.Object, eventArgs As System.EventArgs) Handles txtSpeedRange.Leave
        txtSpeedRange_KeyPress(txtSpeedRange, New KeyPressEventArgs(ChrW(Keys.Enter)))
    End Sub

    ''' <summary>
    ''' Loads what SaveIniCurve stored (section "SpeedExamine"), prepares the sample buffers and the
    ''' analysis list, and marks the speed examination as open (bInjectExamineActive).
    ''' </summary>
    Private Sub frmCrankSpeed_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        ' The same section name is used for every registry read below and for IniLoadPos.
        Dim sSection As String = "SpeedExamine"

        Cursor.Current = Cursors.WaitCursor
        ' Stays False during setup, so handlers that check it (the KeyPress handlers,
        ' udReload_ValueChanged) neither redraw nor reload a sample before everything is ready.
        bFormIsLoaded = False
        sSpeed.Initialize()
        sGraphOut.Initialize()
        ' The axis-limit boxes join their arrays by name, _txtMax_0, _txtMin_0 and so on.
        For i As Integer = 0 To 9
            Dim oMax As TextBox = CType(ReflectionInfo.GetControlByName("_txtMax_" & CStr(i), Me), TextBox)
            Dim oMin As TextBox = CType(ReflectionInfo.GetControlByName("_txtMin_" & CStr(i), Me), TextBox)
            ' The scan stops at the first index where neither box exists, at most 10 indices. An
            ' index with only one of the two boxes registers just that one.
            If oMax Is Nothing And oMin Is Nothing Then Exit For
            If oMax IsNot Nothing Then txtMax.SetIndex(oMax, i)
            If oMin IsNot Nothing Then txtMin.SetIndex(oMin, i)
        Next
        wInjectExamineSetNumber = Kommunikation.GetNewSetNumber()
        ' The unit's cylinders of both banks (timing marks, speed analysis)
        wCylinder(0) = CShort(ParValue(sMVCNumber.lCylBankA))
        wCylinder(1) = CShort(ParValue(sMVCNumber.lCylBankB))

        ' Defaults when the registry has no entry: crank axis 0 to 720, speed range 20, order 12,
        ' amplitude scale 1.
        sGraphOut.fGraphMin(0) = GetRegistry(sSection, "LimitCrankMin", 0.0#)
        sGraphOut.fGraphMax(0) = GetRegistry(sSection, "LimitCrankMax", 720.0#)
        fSpeedRange = GetRegistry(sSection, "SpeedRange", 20.0#)
        wOrderMax = CShort(GetRegistry(sSection, "FFTOrder", 12))
        fAmplitudeMax = GetRegistry(sSection, "FFTAmplitude", 1.0#)
        ' The stored strings are read as CheckState values: 0 Unchecked, 1 Checked, 2
        ' Indeterminate.
        chkFourier.CheckState = CType(CInt(GetRegistry(sSection, "FourierAnalyze", "0")), CheckState)
        chkFourierCurve.CheckState = CType(CInt(GetRegistry(sSection, "FourierCurve", "0")), CheckState)
        chkShowTiming.CheckState = CType(CInt(GetRegistry(sSection, "ShowTiming", "0")), CheckState)
        sSpeed.wSampleSize = CShort(GetRegistry(sSection, "SampleSize", "1"))
        ' The stored sample size (default 1) is applied through InitSpeedExamination before
        ' anything is drawn.
        InitSpeedExamination(sSpeed.wSampleSize)
        wAverageFilterSize = CShort(GetRegistry(sSection, "AverageFilter", "1"))

        ' The boxes show the loaded values. Only the crank-angle pair (index 0) of the limit boxes
        ' is filled here.
        txtSpeedRange.Text = CStr(fSpeedRange)
        txtOrder.Text = CStr(wOrderMax)
        txtAmplitude.Text = CStr(fAmplitudeMax)
        txtAverageFilter.Text = CStr(wAverageFilterSize)
        txtMin(0).Text = CStr(sGraphOut.fGraphMin(0))
        txtMax(0).Text = CStr(sGraphOut.fGraphMax(0))

        IniLoadPos(Me, sSection)
        InitLvwAnalysis()
        SetLanguageText()
        ConnectionStatusChange(eCommStatus.eParamAccessChange, 0, False)

        ' The flags are set only after all settings, the list and the texts are in place.
        ' ResizeForm runs last, with bFormIsLoaded already True.
        bInjectExamineActive = True
        bInitForm = True
        bFormIsLoaded = True
        ResizeForm()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enter takes the speed range shown around the average speed (greater than 0) and redraws.
    ''' </summary>
    Private Sub txtSpeedRange_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSpeedRange.KeyPress
        ' The body runs only when NumericKeyPress returns True; the Leave handler feeds a
        ' synthetic Enter into this path. Text that is not numeric or is 0 or less is dropped, and
        ' the box gets the previous range back: typing -5 with a range of 20 shows 20 again.
        If NumericKeyPress(txtSpeedRange, eventArgs, False) Then
            If IsNumeric(txtSpeedRange.Text) AndAlso TextToDouble(txtSpeedRange.Text) > 0 Then fSpeedRange = TextToDouble(txtSpeedRange.Text)
            txtSpeedRange.Text = CStr(fSpeedRange)
            txtSpeedRange.SelectAll()
            If bFormIsLoaded Then PaintGraphNew()
        End If
    End Sub

    ''' <summary>
    ''' Enter takes the highest Fourier order shown (at least 1; PaintFourierAmplitude limits it to
    ''' the sample) and redraws.
    ''' </summary>
    Private Sub txtOrder_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtOrder.KeyPress
        If NumericKeyPress(txtOrder, eventArgs, False, False) Then
            ' Val reads the text with a period as decimal point, and CShort rounds. The accepted
            ' range is 1 to Short.MaxValue; anything else restores the previous order.
            If IsNumeric(txtOrder.Text) AndAlso Val(txtOrder.Text) >= 1 AndAlso Val(txtOrder.Text) <= Short.MaxValue Then wOrderMax = CShort(Val(txtOrder.Text))
            txtOrder.Text = CStr(wOrderMax)
            txtOrder.SelectAll()
            ' The Fourier chart is redrawn only while the Fourier checkbox is checked. The grid
            ' comes first because PaintFourierAmplitude scales by the axis maxima it sets.
            If bFormIsLoaded And chkFourier.CheckState = CheckState.Checked Then
                PaintFourierGrid()
                PaintFourierAmplitude()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter takes the Fourier amplitude scale (greater than 0) and redraws.
    ''' </summary>
    Private Sub txtAmplitude_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAmplitude.KeyPress
        If NumericKeyPress(txtAmplitude, eventArgs, False) Then
            ' Only values above 0 replace fAmplitudeMax; a rejected entry is overwritten by the
            ' old scale.
            If IsNumeric(txtAmplitude.Text) AndAlso TextToDouble(txtAmplitude.Text) > 0 Then fAmplitudeMax = TextToDouble(txtAmplitude.Text)
            txtAmplitude.Text = CStr(fAmplitudeMax)
            txtAmplitude.SelectAll()
            ' Grid before amplitude, as in txtOrder_KeyPress, so the bars are scaled to the new
            ' axis maximum.
            If bFormIsLoaded And chkFourier.CheckState = CheckState.Checked Then
                PaintFourierGrid()
                PaintFourierAmplitude()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter takes the upper limit of the crank-angle axis (index 0) or of the speed axis (index 1);
    ''' it must stay above the lower limit.
    ''' </summary>
    Private Sub txtMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMax.KeyPress
        Dim index As Short = CShort(Me.txtMax.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)))
        If NumericKeyPress(txtMax(index), eventArgs) Then
            ' The new upper limit must be strictly above the lower limit of the same axis. With a
            ' minimum of 0, typing 0 keeps the old maximum, such as 720, and shows it again.
            If IsNumeric(txtMax(index).Text) AndAlso TextToDouble(txtMax(index).Text) > sGraphOut.fGraphMin(index) Then
                sGraphOut.fGraphMax(index) = TextToDouble(txtMax(index).Text)
            End If
            txtMax(index).Text = CStr(sGraphOut.fGraphMax(index))
            txtMax(index).SelectAll()
            If bFormIsLoaded Then PaintGraphNew()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of txtMax_KeyPress: a new lower limit must be strictly below the upper limit of the
    ''' same index. With a maximum of 720, typing 720 keeps the old minimum, and the graph is
    ''' redrawn either way once the form is loaded.
    ''' </summary>
    Private Sub txtMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMin.KeyPress
        Dim index As Short = CShort(Me.txtMin.GetIndex(CType(eventSender, System.Windows.Forms.TextBox)))
        If NumericKeyPress(txtMin(index), eventArgs) Then
            If IsNumeric(txtMin(index).Text) AndAlso TextToDouble(txtMin(index).Text) < sGraphOut.fGraphMax(index) Then
                sGraphOut.fGraphMin(index) = TextToDouble(txtMin(index).Text)
            End If
            txtMin(index).Text = CStr(sGraphOut.fGraphMin(index))
            txtMin(index).SelectAll()
            If bFormIsLoaded Then PaintGraphNew()
        End If
    End Sub

End Class
