Option Strict Off
Option Explicit On

Partial Friend Class frmSensorConfig

    ''' <summary>Window id of the sensor configuration (Tag; help and GetActivChildForm).</summary>
    Friend Enum eHilfeArt As Short
        ''' <summary>
        ''' The enum is typed As Short, so the window id must fit in 16 bits.
        ''' </summary>
        eSensorConfig = 39
    End Enum

    ''' <summary>Texts of the configuration error bits (kNumErr..kSwitchErr) in txtErr.</summary>
    Private ReadOnly sErrText() As String = {"Channel number", "Channel type", "No in/out module number", "In/out module input", "In/out module configuration", "In/out module type", "Channel used twice", "Temperature channel number", "Switch"}

#Region "Parameter values"

    ''' <summary>Shows parameter lNumber in oBox (number in Tag for ParamBoxKeyPress) and its unit.</summary>
    Private Sub ShowParamBox(ByVal oBox As TextBox, ByVal oUnit As Label, ByVal lNumber As Integer)
        ' An index of 0 is treated as "not a known parameter": the box is emptied and disabled,
        ' and its Tag is cleared so that no parameter number stays attached to it.
        Dim lIndex As Integer = ParIndex(lNumber)
        If lIndex = 0 Then
            oBox.Tag = Nothing
            oBox.Text = ""
            oBox.Enabled = False
            If oUnit IsNot Nothing Then oUnit.Text = " "
        Else
            ' Tag holds the parameter number, not the index, so it still names the right parameter
            ' if indices differ between parameter sets.
            oBox.Tag = lNumber
            oBox.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
            oBox.Enabled = True
            If oUnit IsNot Nothing Then oUnit.Text = sParams(lIndex).sUnit
        End If
    End Sub

    ''' <summary>Every parameter number the sensor table names.</summary>
    Private Function GetSensorParamNumbers() As Integer()
        Dim lNumbers As New List(Of Integer)
        If sInOutChannel.sSensorTab Is Nothing Then Return lNumbers.ToArray()
        ' Bounded by the smaller of wMaxSensorCount and the table length, so neither a short table
        ' nor a smaller sensor count runs past the end.
        For i As Integer = 0 To Math.Min(sInOutChannel.wMaxSensorCount, sInOutChannel.sSensorTab.Length) - 1
            With sInOutChannel.sSensorTab(i)
                lNumbers.AddRange(New Integer() {.lSensor, .lAssign, .lSensorTyp, .lSensorURef, .lSensorORef, .lSensorSubst, .lSubstOrLast, .lErrorHold, .lModulIndex, .lLinearCurveAssign, .lTeethNumber})
            End With
        Next i
        ' Numbers unknown to ParIndex are dropped and duplicates are removed, so GetManyValues
        ' requests each parameter once; if two sensors share module index parameter 500, it
        ' appears once.
        Return lNumbers.Where(Function(n) ParIndex(n) > 0).Distinct().ToArray()
    End Function

#End Region

    ''' <summary>
    ''' Lists the sensors of the unit (sInOutChannel.sSensorTab, read online from the unit): name,
    ''' type and in/out module number, with the sensor index in the hidden Index column. Fills the
    ''' type (the channel types 0..18 the unit allows), channel and module selections and shows the
    ''' selected sensor.
    ''' </summary>
    Private Sub InitSensors()
        Dim i, wCount As Integer
        Try
            ' bInit stays True for the whole fill, and the Finally block resets it to False even
            ' when an exception ends the fill early.
            bInit = True
            wCount = 0
            If sInOutChannel.sSensorTab IsNot Nothing Then wCount = Math.Min(sInOutChannel.wMaxSensorCount, sInOutChannel.sSensorTab.Length)
            ' When online, every sensor parameter is read in one batch before the grid and boxes
            ' are filled, so they show the values just read.
            If bOnline Then
                Dim lNumbers() As Integer = GetSensorParamNumbers()
                If lNumbers.Length > 0 Then GetManyValues(lNumbers)
            End If
            ' Math.Max keeps at least one element, so with no sensors both arrays still hold one
            ' slot (index 0) rather than an empty array.
            ReDim sSensorConf(Math.Max(wCount - 1, 0))
            ReDim bSensorErr(Math.Max(wCount - 1, 0))

            cmbChanType.Items.Clear()
            ' The itemdata keeps the type number, so once a type is skipped, list positions no
            ' longer equal type numbers; ShowSensor therefore finds the type by itemdata, not by
            ' position.
            For i = 0 To 18
                Dim sTypeName As String = GetChannelTypeText(CShort(i), True, 0)
                ' An entry is added only when sChannelTypeInfo.bChannelTypeAllowed is True at the
                ' moment it is read, right after GetChannelTypeText for that type.
                If sChannelTypeInfo.bChannelTypeAllowed Then cmbChanType.Items.Add(New Comboboxstructur With {.sListName = sTypeName, .lItemdata = i})
            Next i

            cmbSensorChannel.Items.Clear()
            ' The list runs inclusively from 0 to the sum of the four maxima, so position equals
            ' channel number; with 8+4+2+2 inputs there are 17 entries, 0 to 16.
            For i = 0 To sInOutChannel.wMaxAnalogIn + sInOutChannel.wMaxTempIn + sInOutChannel.wMaxPWMIn + sInOutChannel.wMaxFreqIn
                cmbSensorChannel.Items.Add(New Comboboxstructur With {.sListName = CStr(i), .lItemdata = i})
            Next i
            cmbPENodeNum.Items.Clear()
            ' Math.Max keeps entry 0 even when the module maximum is 0 or negative; the CAN frame
            ' is then hidden.
            For i = 0 To Math.Max(sInOutChannel.lCanPEModulesMax, 0)
                cmbPENodeNum.Items.Add(New Comboboxstructur With {.sListName = CStr(i), .lItemdata = i})
            Next i
            fraCanPMConfig.Visible = (sInOutChannel.lCanPEModulesMax > 0)

            With flxSensors
                .BeginUpdate()
                ' lRowOffset rows stay above the sensor rows, and every sensor row index below is
                ' shifted by it.
                .Rows.Count = lRowOffset + wCount
                For i = 0 To wCount - 1
                    With sInOutChannel.sSensorTab(i)
                        Dim lIndex As Integer = ParIndex(.lSensor)
                        ' When the sensor parameter is unknown, the raw parameter number is shown
                        ' as its name.
                        flxSensors(i + lRowOffset, ColsName.Name) = If(lIndex > 0, sParams(lIndex).sName, CStr(.lSensor))
                        flxSensors(i + lRowOffset, ColsName.Typ) = GetChannelTypeText(CShort(ParValue(.lSensorTyp)), True, 0)
                        flxSensors(i + lRowOffset, ColsName.Number) = CStr(ParValue(.lModulIndex))
                        ' The Index column keeps the table index, which the click and key handlers
                        ' read back after the grid has been sorted.
                        flxSensors(i + lRowOffset, ColsName.Index) = i
                    End With
                    ' Each row's colour is reset to black, so colours from an earlier fill do not
                    ' carry over.
                    flxSensors.Rows(i + lRowOffset).StyleNew.ForeColor = Color.Black
                Next i
                .EndUpdate()
            End With
            SetAutoWidthCols()
            ' With no sensors, neither the error list nor ShowSensor runs, since both would index
            ' sensor 0.
            If wCount > 0 Then
                ShowConfigErr()
                ' An index left over from a larger table, such as after a version change, falls
                ' back to the first sensor.
                If wSensorListIndex < 0 Or wSensorListIndex >= wCount Then wSensorListIndex = 0
                ShowSensor()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            bInit = False
        End Try
    End Sub

    ''' <summary>Shows the configuration of sensor wSensorListIndex on all tabs.</summary>
    Private Sub ShowSensor()
        ' The caller's bInit is saved and restored in Finally, so a call from InitSensors leaves
        ' it True and a call from a grid event leaves it False.
        Dim bOldInit As Boolean = bInit
        Try
            ' Exits before bInit is raised when there is no table or the index lies beyond it.
            If sInOutChannel.sSensorTab Is Nothing OrElse wSensorListIndex > UBound(sInOutChannel.sSensorTab) Then Exit Sub
            bInit = True
            With sInOutChannel.sSensorTab(wSensorListIndex)
                wSensorType = CShort(ParValue(.lSensorTyp))
                wChannelNo = CShort(ParValue(.lAssign))
                lSensorLinearAssign = .lLinearCurveAssign
                lChannelLinearAssign = 0
                ' Channel numbers are 1-based here: channel 3 reads element 2. Channel 0 or an
                ' out-of-range channel leaves the assignment at 0.
                If sInOutChannel.lADCLinearCurveAssign IsNot Nothing AndAlso wChannelNo > 0 AndAlso wChannelNo - 1 <= UBound(sInOutChannel.lADCLinearCurveAssign) Then lChannelLinearAssign = sInOutChannel.lADCLinearCurveAssign(wChannelNo - 1)
                lChannelValueNo = 0
                If sInOutChannel.lAnalogInTab IsNot Nothing AndAlso wChannelNo > 0 AndAlso wChannelNo - 1 <= UBound(sInOutChannel.lAnalogInTab) Then lChannelValueNo = sInOutChannel.lAnalogInTab(wChannelNo - 1)
                lChannelTeethNumber = .lTeethNumber

                ' If no entry carries the sensor's type, the previous selection stays unchanged.
                For i As Integer = 0 To cmbChanType.Items.Count - 1
                    If CType(cmbChanType.Items(i), Comboboxstructur).lItemdata = wSensorType Then cmbChanType.SelectedIndex = i
                Next i
                ' Selecting by position works only because the channel list is built with position
                ' equal to channel number.
                If wChannelNo >= 0 And wChannelNo < cmbSensorChannel.Items.Count Then cmbSensorChannel.SelectedIndex = wChannelNo
                Dim wNode As Integer = CInt(ParValue(.lModulIndex))
                If wNode >= 0 And wNode < cmbPENodeNum.Items.Count Then cmbPENodeNum.SelectedIndex = wNode
                panSensorChannel.Caption = CStr(wChannelNo)

                ShowParamBox(txtRefMin, lblRefMinUnit, .lSensorURef)
                ShowParamBox(txtRefMax, lblRefMaxUnit, .lSensorORef)
                ShowParamBox(txtSubstituteValue, lblSubstituteValueUnit, .lSensorSubst)
                ShowParamBox(txtLinearCurNo, Nothing, .lLinearCurveAssign)
                ShowParamBox(txtTeethNumber, Nothing, .lTeethNumber)
                fraFrequency.Visible = (ParIndex(.lTeethNumber) > 0)
                ShowParamBox(txtErrorMin, lblErrorMinUnit, 0)
                ShowParamBox(txtErrorMax, lblErrorMaxUnit, 0)
                ShowParamBox(txtFilterConst, Nothing, 0)
                ShowParamBox(txtFilterValue, Nothing, 0)

                ' A nonzero hold value checks option 0 and zero checks option 1; the substitute
                ' option is the reverse, with 0 checking option 0.
                optErrorClear(If(ParValue(.lErrorHold) <> 0, 0, 1)).Checked = True
                optErrorReaction(If(ParValue(.lSubstOrLast) = 0, 0, 1)).Checked = True
                bSensorLinActiv = (ParValue(.lLinearCurveAssign) <> 0)
                optSensorLin(If(bSensorLinActiv, 1, 0)).Checked = True
                ' The curve button is enabled only when linearisation is on and the sensor's curve
                ' slot holds a named curve.
                bSensorLinear = bSensorLinActiv AndAlso CheckLinCurveExist(CShort(.wLinearCurveNr))
                cmdSensorLinCurve.Enabled = bSensorLinear
            End With
            ShowSensorValues()
            ' SetSensorRange must run before picSensor.Visible reads bInitSensorPic, and after
            ' ShowParamBox has set lblRefMinUnit, which it copies as the X unit.
            SetSensorRange()
            ' ShowLinOrRef sets bChannelLinear and wLastLinCurve, which the channel picture reads
            ' when it is refreshed below.
            ShowLinOrRef()
            SetLngTxtForElementsWithChannelType()
            ErrListShow()
            picSensor.Visible = bInitSensorPic
            PicSensorChannel_Refresh()
            PicSensor_Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            bInit = bOldInit
        End Try
    End Sub

    ''' <summary>The sensor and channel values with units and the sensor value in percent of its range.</summary>
    Private Sub ShowSensorValues()
        Dim lIndex As Integer
        ' Relies on wSensorListIndex already being inside the table, as ShowSensor ensures before
        ' calling.
        With sInOutChannel.sSensorTab(wSensorListIndex)
            lIndex = ParIndex(.lSensor)
            If lIndex > 0 Then
                _panSensorValue_0.Caption = GetParamFormat(lIndex, sParams(lIndex).fValue, True)
                _panSensorValue_2.Caption = _panSensorValue_0.Caption
                lblSensorValueUnit(0).Text = sParams(lIndex).sUnit
                ' The percent is computed only for a nonzero range, and otherwise the earlier
                ' caption stays. Example: range 0 to 200 and value 50 give (50 - 0) * 100 / 200 =
                ' 25.0.
                If sParams(lIndex).fParMax <> sParams(lIndex).fParMin Then
                    _panSensorPercentValue_0.Caption = Format((sParams(lIndex).fValue - sParams(lIndex).fParMin) * 100 / (sParams(lIndex).fParMax - sParams(lIndex).fParMin), "0.0")
                    _panSensorPercentValue_1.Caption = _panSensorPercentValue_0.Caption
                End If
            End If
        End With
        lIndex = ParIndex(lChannelValueNo)
        If lIndex > 0 Then
            panChannelValue.Caption = GetParamFormat(lIndex, sParams(lIndex).fValue, True)
            lblChannelValueUnit.Text = sParams(lIndex).sUnit
        Else
            panChannelValue.Caption = ""
        End If
    End Sub

    ''' <summary>
    ''' The measuring range of the sensor (limits of its parameter) and the sensor line: the
    ''' reference values map onto that range (sSensorLinCurveValue). bInitSensorPic tells whether
    ''' there is a line to draw.
    ''' </summary>
    Private Sub SetSensorRange()
        Dim lIndex As Integer
        With sInOutChannel.sSensorTab(wSensorListIndex)
            lIndex = ParIndex(.lSensor)
            bShowSensorRange = (lIndex > 0)
            fraSensorRange.Visible = bShowSensorRange
            If Not bShowSensorRange Then
                bInitSensorPic = False
                Exit Sub
            End If
            ' Tags are cleared so the range boxes carry no parameter number, unlike the boxes
            ' filled by ShowParamBox.
            txtRangeMin.Tag = Nothing
            txtRangeMax.Tag = Nothing
            txtRangeMin.Text = GetParamFormat(lIndex, sParams(lIndex).fParMin)
            txtRangeMax.Text = GetParamFormat(lIndex, sParams(lIndex).fParMax)
            lblRangeMinUnit.Text = sParams(lIndex).sUnit
            lblRangeMaxUnit.Text = sParams(lIndex).sUnit
            With sSensorLinCurveValue
                ' X holds the lower and upper reference values and Y the parameter limits, so the
                ' line maps a reference value onto the measuring range.
                .X = New Double() {ParValue(sInOutChannel.sSensorTab(wSensorListIndex).lSensorURef), ParValue(sInOutChannel.sSensorTab(wSensorListIndex).lSensorORef)}
                .Y = New Double() {sParams(lIndex).fParMin, sParams(lIndex).fParMax}
                ' X_min and X_max are sorted because the references may descend; Y_min and Y_max
                ' are taken in array order.
                .X_min = Math.Min(.X(0), .X(1)) : .X_max = Math.Max(.X(0), .X(1))
                .Y_min = .Y(0) : .Y_max = .Y(1)
                .Y_Unit = sParams(lIndex).sUnit
                .X_Unit = lblRefMinUnit.Text
            End With
            ' The sensor picture needs both reference parameters and a positive X span; equal
            ' references give no picture and avoid a zero division in DrawCurve.
            bInitSensorPic = (ParIndex(.lSensorURef) > 0 And ParIndex(.lSensorORef) > 0 And sSensorLinCurveValue.X_max > sSensorLinCurveValue.X_min)
        End With
    End Sub

    ''' <summary>
    ''' Linear (a curve number in the channel's curve assignment) or reference mode of the sensor's
    ''' channel; the option buttons follow without writing the value back.
    ''' </summary>
    Private Sub ShowLinOrRef()
        Dim bOldLoaded As Boolean = bFormIsLoaded
        ' bRefNoExist is True when the channel's curve-assignment parameter exists, and only then
        ' is the linear-or-reference frame shown.
        bRefNoExist = (ParIndex(lChannelLinearAssign) > 0)
        fraLinOrRef.Visible = bRefNoExist
        If Not bRefNoExist Then
            bLinOrRefActiv = False
            Exit Sub
        End If
        bLinOrRefActiv = (ParValue(lChannelLinearAssign) <> 0)
        ' wLastLinCurve changes only when a curve is active, so in reference mode it keeps the
        ' previous curve number.
        If bLinOrRefActiv Then wLastLinCurve = CInt(ParValue(lChannelLinearAssign))
        ' bFormIsLoaded is lowered only while the option buttons are set and then restored to its
        ' earlier value, not forced to True.
        bFormIsLoaded = False
        optLinOrRef(0).Checked = bLinOrRefActiv
        optLinOrRef(1).Checked = Not bLinOrRefActiv
        bFormIsLoaded = bOldLoaded
        bChannelLinear = bLinOrRefActiv AndAlso CheckLinCurveExist(CShort(wLastLinCurve))
        cmdChannelLinCurve.Enabled = bChannelLinear
    End Sub

    ''' <summary>
    ''' Marks sensor iSensorIndex with kDoubleConf when another sensor reads the same channel of the
    ''' same in/out module (channel 0 = not assigned is never double).
    ''' </summary>
    Private Sub CheckSensorDoubleConf(ByVal iSensorIndex As Short)
        Dim wChannel, wNode As Integer
        Dim bDouble As Boolean = False
        With sInOutChannel.sSensorTab(iSensorIndex)
            wChannel = CInt(ParValue(.lAssign))
            wNode = CInt(ParValue(.lModulIndex))
        End With
        ' Channel 0 means "not assigned", so such a sensor never counts as a duplicate.
        If wChannel > 0 Then
            For i As Integer = 0 To Math.Min(sInOutChannel.wMaxSensorCount, sInOutChannel.sSensorTab.Length) - 1
                If i = iSensorIndex Then Continue For
                With sInOutChannel.sSensorTab(i)
                    ' The .lAssign > 0 test checks the other sensor's parameter number, not its
                    ' value. If sensors 1 and 4 both read channel 5 of module 2, each is flagged
                    ' when it is checked.
                    If .lAssign > 0 AndAlso CInt(ParValue(.lAssign)) = wChannel AndAlso CInt(ParValue(.lModulIndex)) = wNode Then bDouble = True
                End With
            Next i
        End If
        ' Only the kDoubleConf bit is set or cleared; other error bits stay as they were.
        If bDouble Then
            sSensorConf(iSensorIndex).wErrCode = CShort(sSensorConf(iSensorIndex).wErrCode Or (1 << kDoubleConf))
        Else
            sSensorConf(iSensorIndex).wErrCode = CShort(sSensorConf(iSensorIndex).wErrCode And Not (1 << kDoubleConf))
        End If
        ' bSensorErr follows the whole error code, so any remaining bit keeps the sensor in error.
        bSensorErr(iSensorIndex) = (sSensorConf(iSensorIndex).wErrCode <> 0)
    End Sub

    ''' <summary>The configuration errors of the selected sensor, one per line.</summary>
    Private Sub ErrListShow()
        Dim sLines As New List(Of String)
        If sSensorConf IsNot Nothing AndAlso wSensorListIndex <= UBound(sSensorConf) Then
            For k As Integer = kNumErr To kMaxErr
                ' Bit k's text is sErrText(k), so kNumErr to kMaxErr must stay within that array's
                ' bounds.
                If (sSensorConf(wSensorListIndex).wErrCode And (1 << k)) <> 0 Then sLines.Add(sErrText(k))
            Next k
        End If
        txtErr.Text = String.Join(vbCrLf, sLines)
        fraErr.Visible = (sLines.Count > 0)
    End Sub

#Region "Pictures"

    ''' <summary>Draws a line through the points of oCurve into the axes of InitPic, with a marker at fValue.</summary>
    Private Sub DrawCurve(ByVal g As Graphics, ByVal oSize As Size, ByVal oCurve As LinearCurveValueStruct, ByVal fValue As Double, ByVal bValue As Boolean)
        ' A 20-pixel margin on each side leaves the drawing area 40 pixels smaller in each
        ' direction.
        Dim fW As Double = oSize.Width - 40
        Dim fH As Double = oSize.Height - 40
        ' At least two points and nonzero spans are required, since fnX and fnY divide by the
        ' spans.
        If oCurve.X Is Nothing OrElse oCurve.X.Length < 2 OrElse oCurve.X_max = oCurve.X_min OrElse oCurve.Y_max = oCurve.Y_min Then Exit Sub
        Dim fnX As Func(Of Double, Single) = Function(x) CSng(20 + (x - oCurve.X_min) * fW / (oCurve.X_max - oCurve.X_min))
        ' Y is inverted because screen y grows downward. With a height of 200 and a range of 0 to
        ' 100, y = 50 maps to 200 - 20 - 50 * 160 / 100 = 100.
        Dim fnY As Func(Of Double, Single) = Function(y) CSng(oSize.Height - 20 - (y - oCurve.Y_min) * fH / (oCurve.Y_max - oCurve.Y_min))
        Using oPen As New Pen(Color.Blue, 2.0F)
            For i As Integer = 0 To oCurve.X.Length - 2
                g.DrawLine(oPen, fnX(oCurve.X(i)), fnY(oCurve.Y(i)), fnX(oCurve.X(i + 1)), fnY(oCurve.Y(i + 1)))
            Next i
        End Using
        If bValue Then
            ' The marker is clamped to the X range, so a value outside it sits on the end of the
            ' line.
            Dim fX As Double = Math.Max(oCurve.X_min, Math.Min(oCurve.X_max, fValue))
            Dim fY As Double = IntpolLinearCurve(fX, oCurve)
            g.FillEllipse(Brushes.Red, fnX(fX) - 4, fnY(fY) - 4, 8, 8)
        End If
        g.DrawString(oCurve.Y_Unit, Me.Font, Brushes.Black, 22, 2)
        g.DrawString(oCurve.X_Unit, Me.Font, Brushes.Black, CSng(oSize.Width - 40), CSng(oSize.Height - 18))
    End Sub

    ''' <summary>The channel: its linear curve (or the straight reference line) and the channel value.</summary>
    Private Sub InitPicChannel(ByVal g As Graphics)
        g.Clear(picSensorChannel.BackColor)
        InitPic(g, picSensorChannel.ClientSize)
        ' The sensor line is the default. A named channel curve with at least two points replaces
        ' its arrays, which leaves sSensorLinCurveValue's own arrays untouched.
        Dim oCurve As LinearCurveValueStruct = sSensorLinCurveValue
        If bChannelLinear AndAlso wLastLinCurve <= UBound(sCurve) Then
            With sCurve(wLastLinCurve)
                If .sParam IsNot Nothing AndAlso .sParam.Length > 1 Then
                    oCurve.X = .sParam.Select(Function(p) ParValue(p.X)).ToArray()
                    oCurve.Y = .sParam.Select(Function(p) ParValue(p.Y)).ToArray()
                    oCurve.X_min = oCurve.X.Min() : oCurve.X_max = oCurve.X.Max()
                    oCurve.Y_min = oCurve.Y.Min() : oCurve.Y_max = oCurve.Y.Max()
                End If
            End With
        End If
        ' The marker is drawn only when the channel value parameter is known.
        DrawCurve(g, picSensorChannel.ClientSize, oCurve, ParValue(lChannelValueNo), ParIndex(lChannelValueNo) > 0)
    End Sub

    ''' <summary>The sensor line (reference values onto the measuring range) and the sensor value.</summary>
    Private Sub InitPicSensor(ByVal g As Graphics)
        g.Clear(picSensor.BackColor)
        InitPic(g, picSensor.ClientSize)
        If Not bInitSensorPic Then Exit Sub
        Dim fSensor As Double = ParValue(sInOutChannel.sSensorTab(wSensorListIndex).lSensor)
        ' The sensor value is mapped back through the line (Y to X) to find the reference value
        ' for the marker. With references 4 to 20 and a range of 0 to 100, a value of 50 gives X =
        ' 12.
        DrawCurve(g, picSensor.ClientSize, sSensorLinCurveValue, IntpolLinearCurve(fSensor, sSensorLinCurveValue, True), True)
    End Sub

#End Region

End Class
