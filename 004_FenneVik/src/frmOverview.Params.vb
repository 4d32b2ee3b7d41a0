Partial Friend Class frmOverview

    ''' <summary>The gauges and the vacant rows as SaveIniParams keeps them for this system.</summary>
    Private Sub LoadIniParams()
        ' Reads back the keys that SaveIniParams writes for this system name, into the ten
        ' instrument slots and the 60 vacant entries. If GetRegistry returns the defaults passed
        ' here, a slot ends up empty (number 0) with a 0 to 100 range.
        Dim sSystem As String = "Overview\Recent\" & sMySystemName
        For i As Short = 0 To 9
            With sInstrument(i)
                .lNumber = CInt(GetRegistry(sSystem, "Number" & Trim(CStr(i)), 0))
                .fGraphMin = CDbl(GetRegistry(sSystem, "GraphMin" & Trim(CStr(i)), 0))
                .fGraphMax = CDbl(GetRegistry(sSystem, "GraphMax" & Trim(CStr(i)), 100))
            End With
        Next i
        ' The vacant keys are built with Str(i), which puts a leading space before the digit, just
        ' as SaveIniParams does. The instrument keys above use Trim(CStr(i)) and have no space.
        For i As Short = 0 To 59
            lShowNumber(i + kVacantParamNumber) = CInt(GetRegistry(sSystem, "VacantShowNumber" & Str(i), 0))
        Next i
    End Sub

    ''' <summary>
    ''' The sensor and switch rows from the input lists of the loaded parameter file: analog,
    ''' temperature, PWM and frequency inputs, then the switch number ranges; names into the rows.
    ''' </summary>
    Private Sub InitOverviewParams()
        ' Both lists keep each number once, in the order it is first met. That order becomes the
        ' row order on screen.
        Dim oSensors As New List(Of Integer)
        Dim oSwitches As New List(Of Integer)
        Try
            ' The input lists the parameter file loaded (Params.GetProblems.vb).
            sInOutInfo = Definitionen.sInOutChannel
            With sInOutInfo
                ' A table that is Nothing is skipped. Zeros, numbers that NumberExist rejects at
                ' wAktLevel, and repeats are dropped. A number found in both the analog and the
                ' temperature table therefore appears once, at its analog position.
                For Each oTab As Integer() In New Integer()() {.lAnalogInTab, .lTempInTab, .lPWMInTab, .lFreqInTab}
                    If oTab Is Nothing Then Continue For
                    For Each lNumber As Integer In oTab
                        If lNumber <> 0 AndAlso NumberExist(lNumber, wAktLevel) AndAlso Not oSensors.Contains(lNumber) Then oSensors.Add(lNumber)
                    Next
                Next
                If .sSwitchNumberRange IsNot Nothing Then
                    For Each sRange As NumberPairStruct In .sSwitchNumberRange
                        ' The upper bound is Max(X, Y), so a reversed pair takes only its start.
                        ' For example, X 10 and Y 12 give 10, 11 and 12, while X 12 and Y 10 give
                        ' just 12.
                        For lNumber As Integer = sRange.X To Math.Max(sRange.X, sRange.Y)
                            If lNumber <> 0 AndAlso NumberExist(lNumber, wAktLevel) AndAlso Not oSwitches.Contains(lNumber) Then oSwitches.Add(lNumber)
                        Next
                    Next
                End If
            End With
            ' Numbers beyond kSensorMax or kSwitchMax are dropped. They get no row and are not
            ' read.
            wSensorCount = CShort(Math.Min(kSensorMax, oSensors.Count))
            wSwitchCount = CShort(Math.Min(kSwitchMax, oSwitches.Count))
            ' Every sensor slot from 0 to kSensorMax - 1 gets either a number or 0, so slots left
            ' from an earlier file are cleared. The Count checks skip rows that have no control.
            ' Hidden rows keep their old caption. The Tag copy gives SetToolTipTitle its title.
            For i As Integer = 0 To kSensorMax - 1
                lShowNumber(i) = If(i < wSensorCount, oSensors(i), 0)
                If i < fraSensorElem.Count Then fraSensorElem(i).Visible = (i < wSensorCount)
                If i < panSensorName.Count And i < wSensorCount Then
                    panSensorName(i).Caption = ParamName(lShowNumber(i))
                    panSensorName(i).Tag = panSensorName(i).Caption
                End If
            Next
            For i As Integer = 0 To kSwitchMax - 1
                ' Switch numbers follow the sensors in lShowNumber, starting at kSensorMax.
                ' ShowOverview reads them from the same offset.
                lShowNumber(kSensorMax + i) = If(i < wSwitchCount, oSwitches(i), 0)
                If i < fraSwitchElem.Count Then fraSwitchElem(i).Visible = (i < wSwitchCount)
                If i < panSwitchName.Count And i < wSwitchCount Then
                    panSwitchName(i).Caption = ParamName(lShowNumber(kSensorMax + i))
                    panSwitchName(i).Tag = panSwitchName(i).Caption
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Name of parameter lNumber, "" when it does not exist.</summary>
    Private Function ParamName(ByVal lNumber As Integer) As String
        ' An index of 0 or below counts as not found and gives an empty name.
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        Return If(lIndex > 0, sParams(lIndex).sName, "")
    End Function

    ''' <summary>The five gauges (pointer 1: instruments 0-4, pointer 2: 5-9): names, limits, their place in the set.</summary>
    Private Sub InitInstrumentParams()
        ' A slot whose number no longer exists is emptied. A range whose max is not above its min
        ' is widened: min 50 and max 50 become 50 to 150. This keeps the divisor in PaintZeiger
        ' nonzero. Each number is also placed at kInstrumentNumber + i in lShowNumber.
        Try
            For i As Integer = 0 To 9
                With sInstrument(i)
                    If .lNumber <> 0 AndAlso Not NumberExist(.lNumber) Then .lNumber = 0
                    If .fGraphMax <= .fGraphMin Then .fGraphMax = .fGraphMin + 100
                    lShowNumber(kInstrumentNumber + i) = .lNumber
                End With
            Next
            ' Gauge i shows slot i on its main pointer and slot i + 5 on Pointer_2. Pointer_2 is
            ' hidden while slot i + 5 is empty.
            For i As Integer = 0 To kShowInstrumentMax - 1
                If i < panInstrumentName.Count Then
                    panInstrumentName(i).Caption = ParamName(sInstrument(i).lNumber)
                    panInstrumentName(i).Tag = panInstrumentName(i).Caption
                End If
                If i < panShowName.Count Then
                    panShowName(i).Caption = ParamName(sInstrument(i + 5).lNumber)
                    panShowName(i).Tag = panShowName(i).Caption
                End If
                If i < gaugeOverview.Count Then
                    gaugeOverview(i).C1RadialGauge1.MorePointers("Pointer_2").Visible = (sInstrument(i + 5).lNumber <> 0)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>The vacant rows (first and second set): numbers that no longer exist are dropped, names and units shown.</summary>
    Private Sub CheckVacantParam()
        ' A single loop covers both columns. Positions below kFirstSetParamMax go to the first
        ' column; the rest go to the second, shifted by kFirstSetParamMax, so position
        ' kFirstSetParamMax becomes row 0 of the second column.
        Try
            For i As Integer = 0 To kFirstSetParamMax + kSecondSetParamMax - 1
                Dim lNumber As Integer = lShowNumber(kVacantParamNumber + i)
                If lNumber <> 0 AndAlso Not NumberExist(lNumber, wAktLevel) Then
                    lNumber = 0
                    lShowNumber(kVacantParamNumber + i) = 0
                End If
                Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
                Dim sName As String = If(lIndex > 0, sParams(lIndex).sName, "")
                Dim sUnit As String = If(lIndex > 0, sParams(lIndex).sUnit, "")
                If i < kFirstSetParamMax Then
                    If i < panFirstSetParamName.Count Then
                        panFirstSetParamName(i).Caption = sName
                        panFirstSetParamName(i).Tag = sName
                        panFirstSetParamUnit(i).Caption = sUnit
                        ' Only emptied rows have their value cleared here. Rows with a number get
                        ' their value from ShowOverview.
                        If lNumber = 0 Then panFirstSetParamValue(i).Caption = ""
                    End If
                Else
                    Dim k As Integer = i - kFirstSetParamMax
                    If k < panSecondSetParamName.Count Then
                        panSecondSetParamName(k).Caption = sName
                        panSecondSetParamName(k).Tag = sName
                        panSecondSetParamUnit(k).Caption = sUnit
                        If lNumber = 0 Then panSecondSetParamValue(k).Caption = ""
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Text of parameter lNumber's current value ("" when the slot is empty).</summary>
    Private Function ValueText(ByVal lNumber As Integer) As String
        ' Returns "" both for an empty slot and for a number with no parameter index, so such
        ' labels show blank.
        If lNumber = 0 Then Return ""
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        If lIndex = 0 Then Return ""
        Return GetParamFormat(lIndex, sParams(lIndex).fValue, True)
    End Function

    ''' <summary>Current value of parameter lNumber (0 when it does not exist).</summary>
    Private Function ValueOf(ByVal lNumber As Integer) As Double
        ' A missing parameter reads as 0. An empty gauge slot therefore gets a value of 0.
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        Return If(lIndex > 0, sParams(lIndex).fValue, 0)
    End Function

    ''' <summary>Shows the values the overview set read: sensors, switches, gauges, vacant rows, alarm and emergency LEDs.</summary>
    Private Sub ShowOverview()
        ' Fills the labels from the values held in sParams. The timer runs this between StartSet
        ' and ReadSet of the overview set. The gauge values are cached in sInstrument so that a
        ' tick without bActualize can redraw them through PaintZeiger.
        Try
            For i As Integer = 0 To wSensorCount - 1
                If i < panSensorValue.Count Then panSensorValue(i).Caption = ValueText(lShowNumber(i))
            Next
            For i As Integer = 0 To wSwitchCount - 1
                If i < panSwitchValue.Count Then panSwitchValue(i).Caption = ValueText(lShowNumber(kSensorMax + i))
            Next
            For i As Short = 0 To kShowInstrumentMax - 1
                sInstrument(i).fValue = ValueOf(sInstrument(i).lNumber)
                sInstrument(i + 5).fValue = ValueOf(sInstrument(i + 5).lNumber)
                If i < panInstrumentValue.Count Then panInstrumentValue(i).Caption = ValueText(sInstrument(i).lNumber)
                If i < panShowValue.Count Then panShowValue(i).Caption = ValueText(sInstrument(i + 5).lNumber)
                If i < gaugeOverview.Count Then PaintZeiger(i)
            Next
            For i As Integer = 0 To kFirstSetParamMax - 1
                If i < panFirstSetParamValue.Count Then panFirstSetParamValue(i).Caption = ValueText(lShowNumber(kVacantParamNumber + i))
            Next
            For i As Integer = 0 To kSecondSetParamMax - 1
                If i < panSecondSetParamValue.Count Then panSecondSetParamValue(i).Caption = ValueText(lShowNumber(kVacantParamNumber + kFirstSetParamMax + i))
            Next
            ' Each LED is updated only when its number is assigned. A nonzero value shows red, and
            ' zero shows green. The emergency stop also keeps 1 or 0 in its Tag.
            If lShowNumber(kCommonAlarmNumber) <> 0 Then
                shpCommonAlarm.Image = myLEDs(If(ValueOf(lShowNumber(kCommonAlarmNumber)) <> 0, "red", "green"))
            End If
            If lShowNumber(kEmergencyNumber) <> 0 Then
                Dim bStop As Boolean = ValueOf(lShowNumber(kEmergencyNumber)) <> 0
                shpEmergencyStop.Image = myLEDs(If(bStop, "red", "green"))
                shpEmergencyStop.Tag = If(bStop, 1, 0)
            End If
            ' CInt rounds to the nearest integer, so 2.5 becomes 2 and 3.5 becomes 4. Only a phase
            ' from 0 to 10 that differs from wOldPhase swaps the visible picture. Any other value
            ' leaves the current phase showing.
            If lShowNumber(kPhaseNumber) <> 0 Then
                Dim wPhase As Integer = CInt(ValueOf(lShowNumber(kPhaseNumber)))
                If wPhase >= 0 And wPhase <= 10 And wPhase <> wOldPhase Then
                    picPhase(wOldPhase).Visible = False
                    picPhase(wPhase).Visible = True
                    wOldPhase = CShort(wPhase)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
