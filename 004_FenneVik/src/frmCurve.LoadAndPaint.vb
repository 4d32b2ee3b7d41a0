Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports C1.C1Preview

Partial Friend Class frmCurve

    ''' <summary>
    ''' Prepares the value store of every curve and lists the curves of this mode (edit or
    ''' measurement) in cmbCurve; wCurveIndex falls to the first listed curve when it names none.
    ''' False when the parameter file has no such curve.
    ''' </summary>
    Private Function InitCurve(ByRef bParFileChanged As Boolean) As Boolean
        Dim lFirst As Integer = -1
        Dim sItem As Comboboxstructur
        bParFileChanged = False
        ' Without a parameter definition file read there are no curves.
        If sCurve Is Nothing Then Return False
        ' The chart's series: group 0 the crosshair and the measured point, group 1 the lines to
        ' the axis ends, the curve and the marks of the polar view.
        While chaCurve.ChartGroups(0).ChartData.SeriesList.Count < 2
            chaCurve.ChartGroups(0).ChartData.SeriesList.AddNewSeries()
        End While
        While chaCurve.ChartGroups(1).ChartData.SeriesList.Count < 3
            chaCurve.ChartGroups(1).ChartData.SeriesList.AddNewSeries()
        End While
        bCurveFormActualize = True
        cmbCurve.Items.Clear()
        For i As Integer = 0 To wMaxCurveCount
            fCurveValue(i).Initialize()
            If sCurve(i).sName = "" OrElse sCurve(i).sParam Is Nothing Then Continue For
            ' Free slots hold the largest X (and smallest Y) the parameters allow.
            fCurveValue(i).fXDefaultValue = ParamLimit(sCurve(i).sParam(sCurve(i).wMaxParCount).X, True)
            fCurveValue(i).fYDefaultValue = ParamLimit(sCurve(i).sParam(sCurve(i).wMaxParCount).Y, False)
            For k As Integer = 0 To 100
                fCurveValue(i).X(k) = fCurveValue(i).fXDefaultValue
                fCurveValue(i).Y(k) = fCurveValue(i).fYDefaultValue
            Next
            If sCurve(i).bShowMeasurements <> bMeasOrEditCurve Then Continue For
            sItem.lItemdata = i
            sItem.sListName = sCurve(i).sName
            cmbCurve.Items.Add(sItem)
            If lFirst < 0 Then lFirst = i
        Next
        If lFirst < 0 Then
            bCurveFormActualize = False
            Return False
        End If
        If wCurveIndex < 0 Or wCurveIndex > wMaxCurveCount OrElse sCurve(wCurveIndex).sName = "" OrElse sCurve(wCurveIndex).bShowMeasurements <> bMeasOrEditCurve Then wCurveIndex = lFirst
        For k As Integer = 0 To cmbCurve.Items.Count - 1
            If CType(cmbCurve.Items(k), Comboboxstructur).lItemdata = wCurveIndex Then cmbCurve.SelectedIndex = k
        Next
        bCurveFormActualize = False
        Return True
    End Function

    ''' <summary>
    ''' Shows the curve wCurveIndex: axes from its parameters (or the limits saved for it), its
    ''' values from the unit, the measuring set of its measured point, then draws it.
    ''' </summary>
    Private Sub NewCurve()
        Dim lIndexX, lIndexY As Integer
        Dim sSection As String
        Try
            ' The curve chosen in the list (SetNewCurve chooses it there too).
            If cmbCurve.SelectedIndex >= 0 Then wCurveIndex = CType(cmbCurve.SelectedItem, Comboboxstructur).lItemdata
            With sCurve(wCurveIndex)
                sMsgBoxTitle = .sName
                lIndexX = GetParamIndexOfNumber(.sParam(0).X)
                lIndexY = GetParamIndexOfNumber(.sParam(0).Y)
                If .bXIndexOrValue Then
                    ' X is the point index 1..n; the axis keeps one free step on both sides.
                    sGraph(kAxisX).fParMin = 0
                    sGraph(kAxisX).fParMax = .wMaxParCount + 2
                    sGraph(kAxisX).sFormat = "0"
                ElseIf lIndexX > 0 Then
                    sGraph(kAxisX).fParMin = sParams(lIndexX).fParMin
                    sGraph(kAxisX).fParMax = sParams(lIndexX).fParMax
                    sGraph(kAxisX).sFormat = sParams(lIndexX).sFormat
                End If
                If lIndexY > 0 Then
                    sGraph(kAxisY).fParMin = sParams(lIndexY).fParMin
                    sGraph(kAxisY).fParMax = sParams(lIndexY).fParMax
                    sGraph(kAxisY).sFormat = sParams(lIndexY).sFormat
                End If
                For wAxis As Integer = kAxisX To kAxisY
                    If sGraph(wAxis).fParMax <= sGraph(wAxis).fParMin Then sGraph(wAxis).fParMax = sGraph(wAxis).fParMin + 1
                    sGraph(wAxis).fGraphMin = sGraph(wAxis).fParMin
                    sGraph(wAxis).fGraphMax = sGraph(wAxis).fParMax
                Next

                ' The limits last used for this curve (SaveIniCurve), else the parameter limits.
                sSection = If(bMeasOrEditCurve = False, "Curve", "MeasCurve") & "\Recent\" & sProperties.sSystemName & "\Index" & Trim(CStr(wCurveIndex))
                Dim fOffset As Double = If(.bXIndexOrValue, 1, 0)
                sGraphOut.fGraphMin(kAxisX) = CDbl(GetRegistry(sSection, "LimitXMin", sGraph(kAxisX).fParMin + fOffset)) - fOffset
                sGraphOut.fGraphMax(kAxisX) = CDbl(GetRegistry(sSection, "LimitXMax", sGraph(kAxisX).fParMax - fOffset)) + fOffset
                sGraphOut.fGraphMin(kAxisY) = CDbl(GetRegistry(sSection, "LimitYMin", sGraph(kAxisY).fParMin))
                sGraphOut.fGraphMax(kAxisY) = CDbl(GetRegistry(sSection, "LimitYMax", sGraph(kAxisY).fParMax))
                If .bFixCurveLimits Or sGraphOut.fGraphMax(kAxisX) <= sGraphOut.fGraphMin(kAxisX) Then
                    sGraphOut.fGraphMin(kAxisX) = sGraph(kAxisX).fParMin
                    sGraphOut.fGraphMax(kAxisX) = sGraph(kAxisX).fParMax
                End If
                If .bFixCurveLimits Or sGraphOut.fGraphMax(kAxisY) <= sGraphOut.fGraphMin(kAxisY) Then
                    sGraphOut.fGraphMin(kAxisY) = sGraph(kAxisY).fParMin
                    sGraphOut.fGraphMax(kAxisY) = sGraph(kAxisY).fParMax
                End If
                ' A style change (cmbGraphikStyle) takes the X limits from fXMin/fXMax.
                sGraphOut.fXMin = sGraphOut.fGraphMin(kAxisX)
                sGraphOut.fXMax = sGraphOut.fGraphMax(kAxisX)
                txtMin(kAxisX).Text = Format(sGraphOut.fGraphMin(kAxisX) + fOffset, sGraph(kAxisX).sFormat)
                txtMax(kAxisX).Text = Format(sGraphOut.fGraphMax(kAxisX) - fOffset, sGraph(kAxisX).sFormat)
                txtMin(kAxisY).Text = Format(sGraphOut.fGraphMin(kAxisY), sGraph(kAxisY).sFormat)
                txtMax(kAxisY).Text = Format(sGraphOut.fGraphMax(kAxisY), sGraph(kAxisY).sFormat)
                lblX.Text = If(lIndexX > 0, sParams(lIndexX).sName, "")
                lblY.Text = If(lIndexY > 0, sParams(lIndexY).sName, "")
                lblXUnit.Text = If(lIndexX > 0 And Not .bXIndexOrValue, sParams(lIndexX).sUnit, "")
                lblYUnit.Text = If(lIndexY > 0, sParams(lIndexY).sUnit, "")

                ' The measured point: its two parameters form the window's measuring set.
                bMeasParam = (.sMeasParam.X <> 0 And .sMeasParam.Y <> 0)
                ClearSet(wMeasCurveSetNumber, False)
                If bMeasParam Then
                    AddToSet(.sMeasParam.X, wMeasCurveSetNumber)
                    AddToSet(.sMeasParam.Y, wMeasCurveSetNumber)
                End If
                If bMeasOrEditCurve Then
                    For k As Integer = 0 To .wMaxParCount
                        AddToSet(.sParam(k).X, wMeasCurveSetNumber)
                        AddToSet(.sParam(k).Y, wMeasCurveSetNumber)
                    Next
                End If
                If bOnline And sSet(wMeasCurveSetNumber).wSetLength > 0 Then MakeSet(wMeasCurveSetNumber)
                cmdStartStop.Visible = bMeasParam Or bMeasOrEditCurve

                If .lActivateParam <> 0 Then
                    If bOnline Then GetValue(.lActivateParam)
                    Dim lActIndex As Integer = GetParamIndexOfNumber(.lActivateParam)
                    bDisableChange = True
                    chkActivateCurve.CheckState = If(lActIndex > 0 AndAlso sParams(lActIndex).fValue <> 0, CheckState.Checked, CheckState.Unchecked)
                    bDisableChange = False
                End If
                chkActivateCurve.Visible = (.lActivateParam <> 0)
            End With

            Dim sMsg As String = LoadAndCheckCurve(wCurveIndex, False, -1, False)
            wMaxIndex = sCurve(wCurveIndex).wMaxParCount
            While wMaxIndex > 0 AndAlso fCurveValue(wCurveIndex).X(wMaxIndex) = fCurveValue(wCurveIndex).fXDefaultValue
                wMaxIndex -= 1
            End While
            EditValuesShow()
            ShowValues()
            GetMaxIndex()
            PaintGraphNew()
            SaveIniCurveIndex()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the values of curve wIndex: from fClipCurveValue (bUseClipboardValues, axis wAxis:
    ''' -1 both, 0 X, 1 Y) or from the unit (online) / the parameter table. Gives the message
    ''' to show (bDelayedMsgBox) or shows it; "" when the values are in order.
    ''' </summary>
    Private Function LoadAndCheckCurve(ByVal wIndex As Integer, ByVal bUseClipboardValues As Boolean, ByVal wAxis As Integer, ByVal bDelayedMsgBox As Boolean) As String
        Dim sMsg As String = ""
        With sCurve(wIndex)
            If bUseClipboardValues Then
                For k As Integer = 0 To .wMaxParCount
                    If (wAxis = -1 Or wAxis = kAxisX) And .bChangeXAllowed Then fCurveValue(wIndex).X(k) = fClipCurveValue.X(k)
                    If (wAxis = -1 Or wAxis = kAxisY) And .bChangeYAllowed Then fCurveValue(wIndex).Y(k) = fClipCurveValue.Y(k)
                Next
                fCurveValue(wIndex).bValuesChanged = True
            Else
                If bOnline And Not bStart Then
                    Dim oNumbers As New List(Of Integer)
                    For k As Integer = 0 To .wMaxParCount
                        If .sParam(k).X <> 0 Then oNumbers.Add(.sParam(k).X)
                        If .sParam(k).Y <> 0 Then oNumbers.Add(.sParam(k).Y)
                    Next
                    If oNumbers.Count > 0 AndAlso Not GetManyValues(oNumbers.ToArray) Then sMsg = sLanguage(35)
                End If
                For k As Integer = 0 To .wMaxParCount
                    Dim lX As Integer = GetParamIndexOfNumber(.sParam(k).X)
                    Dim lY As Integer = GetParamIndexOfNumber(.sParam(k).Y)
                    If lX > 0 Then fCurveValue(wIndex).X(k) = sParams(lX).fValue
                    If lY > 0 Then fCurveValue(wIndex).Y(k) = sParams(lY).fValue
                Next
                fCurveValue(wIndex).bValuesChanged = False
            End If
        End With
        If sMsg <> "" And Not bDelayedMsgBox Then
            CurveMsgBox(sMsg, vbExclamation, sMsgBoxTitle)
            sMsg = ""
        End If
        Return sMsg
    End Function

    ''' <summary>Reads the values of the curve points whose field starts with parameter lNumber (X or Y of the curve shown).</summary>
    Private Sub GetFieldValues(ByVal lNumber As Integer)
        If Not bOnline Then Exit Sub
        Dim oNumbers As New List(Of Integer)
        With sCurve(wCurveIndex)
            For k As Integer = 0 To .wMaxParCount
                If .sParam(0).X = lNumber Then oNumbers.Add(.sParam(k).X)
                If .sParam(0).Y = lNumber Then oNumbers.Add(.sParam(k).Y)
            Next
        End With
        If oNumbers.Count > 0 Then GetManyValues(oNumbers.ToArray)
    End Sub

    ''' <summary>The values of the curve in the grid: row 1 X, row 2 Y, one column per point.</summary>
    Private Sub ShowValues()
        Try
            With FlxGrd
                .Rows.Count = 3
                .Cols.Count = sCurve(wCurveIndex).wMaxParCount + 2
                .Item(0, 0) = ""
                .Item(1, 0) = lblX.Text
                .Item(2, 0) = lblY.Text
                For k As Integer = 0 To sCurve(wCurveIndex).wMaxParCount
                    .Item(0, k + 1) = CStr(k + 1)
                    .Item(1, k + 1) = Format(fCurveValue(wCurveIndex).X(k), sGraph(kAxisX).sFormat)
                    .Item(2, k + 1) = Format(fCurveValue(wCurveIndex).Y(k), sGraph(kAxisY).sFormat)
                Next
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>X axis of the chart: the limits of sGraphOut with about 10 grid steps.</summary>
    Private Sub PaintScalaX()
        With chaCurve.ChartArea.AxisX
            .Min = sGraphOut.fGraphMin(kAxisX)
            .Max = sGraphOut.fGraphMax(kAxisX)
            Dim fDelta As Double = GetGridDelta(.Min, .Max, 10)
            If fDelta > 0 Then .UnitMajor = fDelta
        End With
    End Sub

    ''' <summary>Y axes of the chart: the limits of sGraphOut with about 10 grid steps.</summary>
    Private Sub PaintScalaY()
        Dim fDelta As Double = GetGridDelta(sGraphOut.fGraphMin(kAxisY), sGraphOut.fGraphMax(kAxisY), 10)
        For Each oAxis As Axis In New Axis() {chaCurve.ChartArea.AxisY, chaCurve.ChartArea.AxisY2}
            oAxis.Min = sGraphOut.fGraphMin(kAxisY)
            oAxis.Max = sGraphOut.fGraphMax(kAxisY)
            If fDelta > 0 Then oAxis.UnitMajor = fDelta
        Next
        If wGraphStyle = GraphikStyle.ePolar Then PaintScalaYLabels()
    End Sub

    ''' <summary>The measured point (sMeasParam) in the chart and its values; bClear takes it away.</summary>
    Private Sub PaintActualPoint(Optional ByVal bClear As Boolean = False)
        Try
            Dim oList As ChartDataSeriesCollection = chaCurve.ChartGroups(0).ChartData.SeriesList
            While oList.Count < 2
                oList.AddNewSeries()
            End While
            Dim oSeries As ChartDataSeries = oList(1)
            oSeries.X.Clear()
            oSeries.Y.Clear()
            If bClear Or Not bMeasParam Or Not bStart Then
                oSeries.PointData.Length = 0
                Exit Sub
            End If
            Dim lX As Integer = GetParamIndexOfNumber(sCurve(wCurveIndex).sMeasParam.X)
            Dim lY As Integer = GetParamIndexOfNumber(sCurve(wCurveIndex).sMeasParam.Y)
            If lX = 0 Or lY = 0 Then Exit Sub
            oSeries.X.Add(sParams(lX).fValue)
            oSeries.Y.Add(sParams(lY).fValue)
            oSeries.PointData.Length = 1
            oSeries.SymbolStyle.Shape = SymbolShapeEnum.Dot
            oSeries.SymbolStyle.Color = Color.Red
            oSeries.SymbolStyle.Size = 8
            lblAktX.Text = GetParamFormat(lX, sParams(lX).fValue, False) & " " & sParams(lX).sUnit
            lblAktY.Text = GetParamFormat(lY, sParams(lY).fValue, False) & " " & sParams(lY).sUnit
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>The measured values are shown while the measurement runs.</summary>
    Private Sub ShowActualValue()
        lblAktX.Visible = bStart And bMeasParam
        lblAktY.Visible = bStart And bMeasParam
        If Not (bStart And bMeasParam) Then
            lblAktX.Text = ""
            lblAktY.Text = ""
        End If
    End Sub

    ''' <summary>Y of curve wIndex at the newly inserted point wSelectIndex, between its neighbours along X.</summary>
    Private Function YBetweenValue(ByVal wIndex As Integer) As Double
        With fCurveValue(wIndex)
            Dim i As Integer = wSelectIndex
            If i <= 0 Then Return .Y(1)
            If i >= sCurve(wIndex).wMaxParCount OrElse .X(i + 1) = .fXDefaultValue Then Return .Y(i - 1)
            If .X(i + 1) = .X(i - 1) Then Return .Y(i - 1)
            Return .Y(i - 1) + (.Y(i + 1) - .Y(i - 1)) * (.X(i) - .X(i - 1)) / (.X(i + 1) - .X(i - 1))
        End With
    End Function

    ''' <summary>A point can be inserted before the selected one when X may change, a point precedes it and the selection lies on a used point: the point halfway to the one before.</summary>
    Private Function CheckInsert() As Boolean
        Dim bPointBefore As Boolean = wSelectIndex >= 1 And wSelectIndex <= wMaxIndex
        If bPointBefore Then
            fXNewValue = (fCurveValue(wCurveIndex).X(wSelectIndex - 1) + fCurveValue(wCurveIndex).X(wSelectIndex)) / 2
            fYNewValue = (fCurveValue(wCurveIndex).Y(wSelectIndex - 1) + fCurveValue(wCurveIndex).Y(wSelectIndex)) / 2
        End If
        Return bEditValues And bFullAccess And sCurve(wCurveIndex).bChangeXAllowed And bPointBefore
    End Function

    ''' <summary>The curve for printing: name, chart picture and the table of its points.</summary>
    Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1PrintDocument)
        Dim oText As New RenderText
        oText.Text = sCurve(wCurveIndex).sName & "   " & CStr(Date.Now)
        oText.Style.Font = New Font(Me.Font.FontFamily, 12, FontStyle.Bold)
        oPrnDoc.Body.Children.Add(oText)
        Dim oImage As New RenderImage
        oImage.Image = chaCurve.GetImage(System.Drawing.Imaging.ImageFormat.Png, chaCurve.Size)
        oPrnDoc.Body.Children.Add(oImage)
        Dim oTable As New RenderTable
        oTable.Cells(0, 0).Text = lblX.Text & " " & lblXUnit.Text
        oTable.Cells(1, 0).Text = lblY.Text & " " & lblYUnit.Text
        For k As Integer = 0 To wMaxIndex
            oTable.Cells(0, k + 1).Text = Format(fCurveValue(wCurveIndex).X(k), sGraph(kAxisX).sFormat)
            oTable.Cells(1, k + 1).Text = Format(fCurveValue(wCurveIndex).Y(k), sGraph(kAxisY).sFormat)
        Next
        oPrnDoc.Body.Children.Add(oTable)
    End Sub

    ''' <summary>The link to the unit changed: online the values are read again, offline a running measurement stops.</summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Try
            Select Case eStatus
                Case eCommStatus.eChangeToOnline
                    If sSet(wMeasCurveSetNumber).wSetLength > 0 Then MakeSet(wMeasCurveSetNumber)
                    cmdStartStop.Enabled = True
                    cmdSendData.Enabled = fCurveValue(wCurveIndex).bValuesChanged
                    chkDirectToGovernor.Enabled = True
                    If bFormIsLoaded Then ReloadData()
                Case eCommStatus.eChangeToOffline
                    If bStart Then StartStop()
                    cmdStartStop.Enabled = False
                    cmdSendData.Enabled = False
                    chkDirectToGovernor.Enabled = False
                Case eCommStatus.eParamsChanged
                    If bFormIsLoaded And Not fCurveValue(wCurveIndex).bValuesChanged Then ReloadData()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
