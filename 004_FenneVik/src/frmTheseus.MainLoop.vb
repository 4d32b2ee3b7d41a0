Partial Friend Class frmTheseus

    ''' <summary>Tick count (ms) when MainLoop last read the unit's clock.</summary>
    Dim lLastClockTick As Integer

    ''' <summary>
    ''' The generator parameters of the unit (the numbers Params.CheckTheseusParams requires, in
    ''' the order of struct_parnumber) become sParams indexes in sTheseusNumber; the instruments
    ''' take their parameter and range: 0 phase, 1 power, 2 power factor, 3 generator voltage,
    ''' 4 current, 5 reactive power, 6 mains voltage.
    ''' </summary>
    Private Sub InitTheseus()
        Try
            sTheseusNumber.Initialize()
            With sTheseusNumber
                ' Hardware type 4002 numbers its parameters differently, and this branch sets no
                ' index for sync angle, power, reactive power, power factor, the voltages, current
                ' or the rated values, so those keep what Initialize left.
                If sVersion.lHardwareTyp = 4002 Then
                    .lPhase = Idx(12051)
                    .lState(0) = Idx(12831) : .lState(1) = Idx(12832) : .lState(2) = Idx(12833) : .lState(3) = Idx(12834)
                    .lMainsFrequency = Idx(12001) : .lGeneratorFrequency = Idx(12011)
                    .lLoadPhase = Idx(3832)
                    .lPlantCount = Idx(12471)
                    .lGenExistHigh = Idx(2431) : .lGenExistLow = Idx(2432)
                    .lPowerOfUnit = Idx(13901) : .lReactivePowerOfUnit = Idx(13951)
                    .lGenSharingHigh = Idx(12464) : .lGenSharingLow = Idx(12465)
                Else
                    .lPhase = Idx(2051)
                    .lPhaseSyncAngle = Idx(2200)
                    .lPower = Idx(2201)
                    .lPowerReactive = Idx(2203)
                    .lCosPhi = Idx(2141)
                    .lMainsVoltage = Idx(3800)
                    .lGenVoltage = Idx(3801)
                    .lCurrent = Idx(3802)
                    .lState(0) = Idx(2751) : .lState(1) = Idx(2752) : .lState(2) = Idx(2753) : .lState(3) = Idx(2754)
                    .lMainsFrequency = Idx(2001) : .lGeneratorFrequency = Idx(2011)
                    .lLoadPhase = Idx(3831)
                    .lPlantCount = Idx(2651)
                    .lGenExistHigh = Idx(4500) : .lGenExistLow = Idx(4501)
                    .lPowerOfUnit = Idx(3901) : .lReactivePowerOfUnit = Idx(3951)
                    .lGenSharingHigh = Idx(2464) : .lGenSharingLow = Idx(2465)
                    .lVoltageRated = Idx(2101) : .lCurrentRated = Idx(2111) : .lLoadRated = Idx(2121) : .lLoadRatedkW = Idx(2131)
                End If
                ' Reverse and load switch are one-element arrays whose counts are set to match,
                ' and they share parameter numbers with the other hardware type, as do node number
                ' and generator state.
                .lReverse = New Integer() {Idx(2741)}
                .lReverseNum = 1
                .lLoadSwitch = New Integer() {Idx(2742)}
                .lLoadSwitchNum = 1
                .lMyNodeNumber = Idx(401)
                .lGenStateHigh = Idx(2412) : .lGenStateLow = Idx(2413)
            End With
            ' C1Sizer3_Resize and the second-set chart paint act only when this flag is True.
            bTheseusGroup = False

            ' Nine entries, 0 to 8: the seven dial instruments, then generator frequency at 7 and
            ' mains frequency at 8.
            ReDim sInstrument(8)
            ' The position in this array is the instrument index, so the order must match the
            ' gauges and the numbers in InstrumentValue.
            Dim lInstr() As Integer = {sTheseusNumber.lPhase, sTheseusNumber.lPower, sTheseusNumber.lCosPhi, sTheseusNumber.lGenVoltage,
                                       sTheseusNumber.lCurrent, sTheseusNumber.lPowerReactive, sTheseusNumber.lMainsVoltage,
                                       sTheseusNumber.lGeneratorFrequency, sTheseusNumber.lMainsFrequency}
            ' Ranges are remembered per system name, so each unit type keeps its own dial scales.
            Dim sSection As String = "Theseus\Recent\" & sProperties.sSystemName
            For i As Integer = 0 To 8
                With sInstrument(i)
                    .lNumber = lInstr(i)
                    ' Phase and power factor have fixed ranges. Every other instrument takes its
                    ' range from the registry and falls back to its parameter's min and max.
                    If i = 0 Then
                        .fValueMin = -180 : .fValueMax = 180
                    ElseIf i = 2 Then
                        .fValueMin = 0 : .fValueMax = 1
                    Else
                        .fValueMin = CDbl(GetRegistry(sSection, "Min" & i, sParams(.lNumber).fParMin))
                        .fValueMax = CDbl(GetRegistry(sSection, "Max" & i, sParams(.lNumber).fParMax))
                    End If
                    ' An empty or inverted range is widened. Example: min 50 and max 40 give max
                    ' 150.
                    If .fValueMax <= .fValueMin Then .fValueMax = .fValueMin + 100
                End With
            Next
            ' Only the dials 0 to 6 are painted, and no more than the gauges that exist. Example:
            ' five gauges paint 0 to 4. The frequencies use gauGenerator and gauMains.
            For i As Short = 0 To CShort(Math.Min(6, C1GaugeArray.Count - 1))
                PaintInstrument(i)
            Next
            ' Example: a mains frequency maximum of 60 gives 60 / 1.2 = 50.
            wFrequency = CShort(sParams(sTheseusNumber.lMainsFrequency).fParMax / 1.2)
            ReScaleFreq()
            GetGenCount()
        Catch ex As Exception
            ' A failure skips the remaining steps, so later instruments or the frequency scale may
            ' stay uninitialised.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>sParams index of parameter lNumber (0, the empty entry, when the unit has none).</summary>
    Private Function Idx(ByVal lNumber As Integer) As Integer
        Return GetParamIndexOfNumber(lNumber)
    End Function

    ''' <summary>The voltmeters (3 generator, 6 mains) show phase-neutral or phase-phase as optVoltDisplay says.</summary>
    Private Sub InitVoltmeters()
        ' Returns when InitTheseus has not yet built the instruments.
        If sInstrument Is Nothing Then Exit Sub
        ' Voltmeters that have no gauge are skipped by the Count check.
        For Each i As Short In New Short() {3, 6}
            If i < C1GaugeArray.Count Then PaintInstrument(i)
        Next
    End Sub

    ''' <summary>Value of instrument i as the gauge shows it (phase-phase voltage is √3 times phase-neutral).</summary>
    Private Function InstrumentValue(ByVal i As Integer) As Double
        Dim fValue As Double = sParams(sInstrument(i).lNumber).fValue
        ' Example: 230 V phase-neutral with option 1 checked shows about 398.4. Hardware type 4002
        ' always shows the raw value.
        If (i = 3 Or i = 6) And sVersion.lHardwareTyp <> 4002 AndAlso optVoltDisplay(1).Checked Then fValue *= Math.Sqrt(3)
        Return fValue
    End Function

    ''' <summary>Reads the window's set from the unit (online).</summary>
    Private Sub GetActualTheseusParamValues()
        ' Offline it reads nothing, so PaintTheseus shows the last values held.
        If Not bOnline Then Exit Sub
        ' MainLoop and a tab change set bMakeSet. The set is rebuilt once, before it is read.
        If bMakeSet Then
            bMakeSet = False
            MakeTheseusSet()
        End If
        GetSet(wTheseusSetNumber)
    End Sub

    ''' <summary>Shows the values: instrument pointers and captions, the frequency bars, the state lamps, the load phase.</summary>
    Private Sub PaintTheseus()
        Try
            ' Painting waits until InitTheseus has built sInstrument.
            If sInstrument Is Nothing Then Exit Sub
            For i As Integer = 0 To Math.Min(6, C1GaugeArray.Count - 1)
                Dim fValue As Double = InstrumentValue(i)
                With C1GaugeArray(i).Gauges(0)
                    ' The pointer is clamped to the dial while the caption shows the unclamped
                    ' value. Example: range 0 to 500 and value 620 puts the pointer at 500 with
                    ' caption 620.
                    .Value = Math.Max(.Minimum, Math.Min(.Maximum, fValue))
                    Dim oCaption As C1.Win.C1Gauge.C1GaugeCaption = TryCast(.FaceShapes("Value"), C1.Win.C1Gauge.C1GaugeCaption)
                    If oCaption IsNot Nothing Then oCaption.Text = GetParamFormat(sInstrument(i).lNumber, fValue, False)
                End With
            Next
            gauGenerator.Value = Math.Max(gauGenerator.Minimum, Math.Min(gauGenerator.Maximum, sParams(sTheseusNumber.lGeneratorFrequency).fValue))
            gauMains.Value = Math.Max(gauMains.Minimum, Math.Min(gauMains.Maximum, sParams(sTheseusNumber.lMainsFrequency).fValue))
            ' FlxGrdStatus_State_OwnerDrawCell reads these four states, and Invalidate makes it
            ' redraw the lamps. A state of 0 gives the dark lamp.
            For i As Integer = 0 To 3
                wLastState(i) = CShort(sParams(sTheseusNumber.lState(i)).fValue)
            Next
            FlxGrdStatus_State.Invalidate()
            ' Each grid in fraPhase gets the same load phase.
            If fraPhase IsNot Nothing Then
                For Each oGrid As C1.Win.C1FlexGrid.C1FlexGrid In fraPhase
                    ShowPhase(oGrid, CInt(sParams(sTheseusNumber.lLoadPhase).fValue))
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>The window's pass of the main loop (frmMain.MainTimer_Tick, online): read, show, clock.</summary>
    Public Sub MainLoop()
        Try
            If bOnline Then
                GetActualTheseusParamValues()
                ' A change in either generator-existence word rereads the generator count. Because
                ' the set was already read in this pass, the rebuild flagged here happens on the
                ' next pass.
                If CLng(sParams(sTheseusNumber.lGenExistLow).fValue) <> lGenExistLow_LastValue Or CLng(sParams(sTheseusNumber.lGenExistHigh).fValue) <> lGenExistHigh_LastValue Then
                    GetGenCount()
                    bMakeSet = True
                End If
                ' The clock of the unit is read once a second.
                If Math.Abs(Environment.TickCount - lLastClockTick) >= 1000 Then
                    ' lLastClockTick starts at 0, so the clock is normally read on the first
                    ' online pass.
                    lLastClockTick = Environment.TickCount
                    ShowGovTime()
                End If
            End If
            ' Runs offline too, showing the values last read.
            PaintTheseus()
        Catch ex As Exception
            ' Errors go only to the debug output, so a failing timer pass raises no dialog.
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

End Class
