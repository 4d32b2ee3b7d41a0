Imports HwParameters
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports C1.C1Preview

Partial Friend Class frmGraphT

    ''' <summary>Time (s) of the newest sample in sSavePos; the time axis counts from the graph start.</summary>
    Dim fGraphTime As Double
    ''' <summary>Tick count (ms) of the last sample; 0 before the first one.</summary>
    Dim lLastTick As Integer
    ''' <summary>The time and value ranges of each zoom level (0 = the whole graph window).</summary>
    Dim fZoomLevelXStart(kMaxZoomLevel + 1) As Double
    Dim fZoomLevelXEnd(kMaxZoomLevel + 1) As Double
    Dim fZoomLevelMin(kMaxZoomLevel + 1, 20) As Double
    Dim fZoomLevelMax(kMaxZoomLevel + 1, 20) As Double
    Dim wShownZoomLevel As Short = -1
    ''' <summary>Value of the trigger curve at the sample before (edge detection).</summary>
    Dim fTriggerOldValue As Double
    ''' <summary>Column of the end line drawn last (-1: none).</summary>
    Dim fEndLineX As Double = -1
    Dim oCopyImage As Image

#Region "Parameters and sets"

    ''' <summary>
    ''' Looks up the curves (sGraph) and the read parameters (sGraphNo) in the parameter table,
    ''' fills both grids and, online, builds the communication sets of the window.
    ''' </summary>
    Private Sub CheckParamSets()
        Dim i As Short
        Dim lIndex As Integer
        Try
            bGraphParamInit = True
            If wGraphTSetNumber = 0 Then wGraphTSetNumber = Kommunikation.GetNewSetNumber()
            If wParamTSetNumber = 0 Then wParamTSetNumber = Kommunikation.GetNewSetNumber()
            For i = 0 To wMaxGraph - 1
                With sGraph(i)
                    lIndex = 0
                    If .lNumber <> 0 Then lIndex = GetParamIndexOfNumber(.lNumber)
                    If lIndex = 0 Then .lNumber = 0
                    .lParIndex = lIndex
                    If lIndex <> 0 Then
                        .sFormat = sParams(lIndex).sFormat
                        .bHexValue = sParams(lIndex).bHexValue
                        .fParMin = sParams(lIndex).fParMin
                        .fParMax = sParams(lIndex).fParMax
                        ' A curve without its own range gets the parameter's range.
                        If .fGraphMin = .fGraphMax Then
                            .fGraphMin = .fParMin
                            .fGraphMax = .fParMax
                            If .fGraphMin = .fGraphMax Then .fGraphMax = .fGraphMin + 1
                        End If
                        .fMinValue = sParams(lIndex).fValue
                        .fMaxValue = sParams(lIndex).fValue
                    End If
                End With
                If i + 1 < FlxParams.Rows.Count Then
                    If sGraph(i).lNumber <> 0 Then
                        FlxParams(i + 1, eFlxGrid1.eNumber) = sGraph(i).lNumber
                        FlxParams(i + 1, eFlxGrid1.eName) = sParams(lIndex).sName
                        FlxParams(i + 1, eFlxGrid1.eMin) = GetParamFormat(lIndex, sGraph(i).fGraphMin, False)
                        If bMinOffsetOrMinMax Then
                            FlxParams(i + 1, eFlxGrid1.eMax) = GetParamFormat(lIndex, sGraph(i).fGraphMax, False)
                        Else
                            FlxParams(i + 1, eFlxGrid1.eMax) = GetParamFormat(lIndex, sGraph(i).fGraphMax - sGraph(i).fGraphMin, False)
                        End If
                        FlxParams(i + 1, eFlxGrid1.eUnit) = sParams(lIndex).sUnit
                    Else
                        For wCol As Integer = eFlxGrid1.eNumber To eFlxGrid1.eValue_Y
                            FlxParams(i + 1, wCol) = ""
                        Next
                    End If
                    CheckCurveOpt(i)
                End If

                With sGraphNo(i)
                    lIndex = 0
                    If .lNumber <> 0 Then lIndex = GetParamIndexOfNumber(.lNumber)
                    If lIndex = 0 Then .lNumber = 0
                    .lParIndex = lIndex
                End With
                If i + 1 < FlxParams2.Rows.Count Then
                    If sGraphNo(i).lNumber <> 0 Then
                        FlxParams2(i + 1, eFlxGridKK.eNumber) = sGraphNo(i).lNumber
                        FlxParams2(i + 1, eFlxGridKK.eName) = sParams(lIndex).sName
                        FlxParams2(i + 1, eFlxGridKK.eUnit) = sParams(lIndex).sUnit
                    Else
                        For wCol As Integer = eFlxGridKK.eNumber To eFlxGridKK.eUnit
                            FlxParams2(i + 1, wCol) = ""
                        Next
                    End If
                End If
            Next i

            If bOnline Then
                If MakeGraphSet() Then
                    ' wSetIndex: the place of the curve's value in the set (3870 comes first).
                    For i = 0 To wMaxGraph - 1
                        sGraph(i).wSetIndex = 0
                        For wPos As Integer = 1 To sSet(wGraphTSetNumber).wSetLength
                            If sSet(wGraphTSetNumber).lNumber(wPos) = sGraph(i).lNumber Then sGraph(i).wSetIndex = wPos : Exit For
                        Next
                    Next i
                    bSetInit = True
                End If
                MakeParamSet()
            End If
            CheckAllRows()
            picScalaY.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Grid row wNewIndex as wIndex (False when it names no row); lNewNumber without parameter goes on to the next existing one.</summary>
    Private Function GetNewIndexAndNumber(ByRef wIndex As Short) As Boolean
        wIndex = wNewIndex - 1
        If wIndex < 0 Or wIndex >= wMaxGraph Then Return False
        If lNewNumber <> 0 And Not NumberExist(lNewNumber) Then
            ' Shift+Up/Down and typed numbers go on to the next existing parameter.
            Dim bSearchBack As Boolean
            lNewNumber = SearchNextNumber(lNewNumber, bParamSearchDir, bSearchBack, 0)
        End If
        Return True
    End Function

    ''' <summary>Puts lNewNumber as curve into grid row wNewIndex; bInit rebuilds the sets now.</summary>
    Private Sub NewGraphNumber(ByVal bInit As Boolean)
        Dim wIndex As Short
        If Not GetNewIndexAndNumber(wIndex) Then Exit Sub
        If sGraph(wIndex).lNumber <> lNewNumber Then
            sGraph(wIndex).lNumber = lNewNumber
            sGraph(wIndex).fGraphMin = 0
            sGraph(wIndex).fGraphMax = 0
            ' The curve starts with the next sample.
            lSavePosStart(wIndex) = lAktSavePos + 1
        End If
        If bInit Then
            CheckParamSets()
            If Not bGrafikStart And Not bFormInit Then PaintSavedGrafik()
        End If
    End Sub

    ''' <summary>Puts lNewNumber as read parameter into grid row wNewIndex; bInit rebuilds the sets now.</summary>
    Private Sub NewIndicateNumber(ByVal bInit As Boolean)
        Dim wIndex As Short
        If Not GetNewIndexAndNumber(wIndex) Then Exit Sub
        sGraphNo(wIndex).lNumber = lNewNumber
        If bInit Then CheckParamSets()
    End Sub

    ''' <summary>The curves and read parameters handed over by the record database (Traceparams/Monitorparams).</summary>
    Private Sub LoadIniParamsFromDB()
        Dim i As Short = 0
        For Each sTrace As String In Traceparams
            If Val(sTrace) = 0 OrElse Not ParamExist(Val(sTrace)) Then Continue For
            If i >= wMaxGraph Then Exit For
            sGraph(i).lNumber = CInt(Val(sTrace))
            sGraph(i).fGraphMin = 0
            sGraph(i).fGraphMax = 0
            i += 1
        Next
        i = 0
        For Each sMonitor As String In Monitorparams
            If Val(sMonitor) = 0 OrElse Not ParamExist(Val(sMonitor)) Then Continue For
            If i >= wMaxGraph Then Exit For
            sGraphNo(i).lNumber = CInt(Val(sMonitor))
            i += 1
        Next
    End Sub

    ''' <summary>Checks a key typed into a range cell of curve wIndex shown from recorder data (0 = reject).</summary>
    Private Function GetKeyParRecValue(ByVal iKeyAscii As Integer, ByVal sText As String, ByVal wSelStart As Short, ByVal wSelLength As Short, ByVal wIndex As Short) As Integer
        Dim cKey As Char = ChrW(iKeyAscii)
        If Char.IsControl(cKey) Or Char.IsDigit(cKey) Then Return iKeyAscii
        If sGraph(wIndex).bHexValue Then Return If(Uri.IsHexDigit(cKey), AscW(Char.ToUpper(cKey)), 0)
        If cKey = "-"c Then Return If(wSelStart = 0 And Not sText.Contains("-"), iKeyAscii, 0)
        If cKey = "."c Or cKey = ","c Then Return If(Not (sText.Contains(".") Or sText.Contains(",")), iKeyAscii, 0)
        Return 0
    End Function

#End Region

#Region "Live graph"

    ''' <summary>
    ''' One pass of the live graph (from MainLoop): reads the set, stores the sample in sSavePos,
    ''' draws it, writes the recorder and shows the values in the grids.
    ''' </summary>
    Private Sub GraphTask()
        Dim i As Short
        Dim lTick As Integer
        Dim fDelta As Double
        Try
            If Not bOnline Or bRecorderDataShow Then Exit Sub
            If Not (bGrafikStart Or bRecorderOn Or bSet2Started) Then Exit Sub
            If Not bSetInit Then CheckParamSets()
            If Not bSetInit Then Exit Sub
            If Not GetSet(wGraphTSetNumber) Then Exit Sub

            lTick = Environment.TickCount
            If lLastTick = 0 Then lLastTick = lTick
            fDelta = lTick - lLastTick
            lLastTick = lTick
            fMTimer += fDelta
            lblScanRate.Text = Format(fDelta, "0") & " ms"

            For i = 0 To wMaxGraph - 1
                If sGraph(i).lNumber = 0 Then Continue For
                With sGraph(i)
                    .fValue = sParams(.lParIndex).fValue
                    If .fValue < .fMinValue Then .fMinValue = .fValue
                    If .fValue > .fMaxValue Then .fMaxValue = .fValue
                End With
                FlxParams(i + 1, eFlxGrid1.eValue) = GetParamFormat(sGraph(i).lParIndex, sGraph(i).fValue, False)
            Next i

            If bSet2Started And (fMTimer - fParamTimer >= 500 Or fParamTimer = 0) Then
                fParamTimer = fMTimer
                If GetSet(wParamTSetNumber) Then
                    For i = 0 To wMaxGraph - 1
                        If sGraphNo(i).lNumber <> 0 Then FlxParams2(i + 1, eFlxGridKK.eValue) = GetParamFormat(sGraphNo(i).lParIndex, sParams(sGraphNo(i).lParIndex).fValue, True)
                    Next i
                End If
            End If

            If bRecorderOn And fMTimer - fRecTimer >= sGraphOptionsT.lRecScanRate Then RecorderSaveData()

            If bGrafikStart Then
                ' Trigger: a sweep starts only on the chosen edge of the trigger curve.
                If bTriggerOn And Not bTriggered Then
                    Dim fOld As Double = fTriggerOldValue
                    fTriggerOldValue = sGraph(wTriggerGraphNo).fValue
                    If bTriggerEdgeRiseOrFall Then
                        bTriggered = fOld < fTriggerLevel And sGraph(wTriggerGraphNo).fValue >= fTriggerLevel
                    Else
                        bTriggered = fOld > fTriggerLevel And sGraph(wTriggerGraphNo).fValue <= fTriggerLevel
                    End If
                    If Not bTriggered Then Exit Sub
                    ' A sweep starts at the left edge with the triggering sample.
                    fDelta = 0
                    fPaintTimeOffset = fGraphTime
                    picGraph2.Graphics.Clear(picGraph2.BackColor)
                    PaintGrid()
                    fEndLineX = -1
                    bGraphInit = True
                End If
                SaveSample(fDelta)
                PaintSample()
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>Stores the current values as the next entry of the ring sSavePos.</summary>
    Private Sub SaveSample(ByVal fDelta As Double)
        If bSavePosInit Then
            ' First sample after a start: no line leads to it.
            bSavePosInit = False
            fDelta = 0
        End If
        If lAktSavePos = -1 Then
            ' The buffer was cleared: the time axis starts again at 0.
            fGraphTime = 0
            fPaintTimeOffset = 0
            fDelta = 0
            bGraphInit = True
        End If
        lAktSavePos += 1
        If lAktSavePos > sGraphOptionsT.lMaxSavePoints Then
            lAktSavePos = 0
            bSavePosOverflow = True
        End If
        bSavePosOv = bSavePosOverflow
        If bSavePosOverflow Then fSaveTime -= sSavePos(lAktSavePos).X
        With sSavePos(lAktSavePos)
            .X = fDelta
            .XTime = Format(Now, "HH:mm:ss.fff")
            .EventIndex = -1
            For i As Short = 0 To wMaxGraph - 1
                .Y(i) = sGraph(i).fValue
            Next
        End With
        fSaveTime += fDelta
        fGraphTime += fDelta / 1000
    End Sub

    ''' <summary>Draws the newest sample as a line from the one before; at the right edge the sweep starts again.</summary>
    Private Sub PaintSample()
        Dim fYNew As Double
        If fTPix = 0 Or wTimeBase <= 0 Then Exit Sub
        ' fXNew counts pixels from the graph start (StartStop and PicGraphPaint turn it back
        ' into time); the sweep draws it at fXNew less the window's start.
        fXNew = fGraphTime * 1000 / fTPix
        Dim fX As Double = fXNew - fPaintTimeOffset * 1000 / fTPix
        If fX > fGraphXmax Or fX < 0 Or bGraphInit Then
            If fX > fGraphXmax Or fX < 0 Then
                ' The sweep starts again at the left edge with the next time base.
                fPaintTimeOffset = Int(fGraphTime / wTimeBase) * wTimeBase
                fX = fXNew - fPaintTimeOffset * 1000 / fTPix
                If bTriggerOn Then bTriggered = False
                picGraph2.Graphics.Clear(picGraph2.BackColor)
                PaintGrid()
                fEndLineX = -1
            End If
            fXStart = fPaintTimeOffset
            fXEnd = fPaintTimeOffset + wTimeBase
            picScalaX.Refresh()
            fXOld = fX
            bGraphInit = False
            For i As Short = 0 To wMaxGraph - 1
                sGraph(i).fYOldPos = ValueToY(i, sGraph(i).fValue, sGraph(i).fGraphMin, sGraph(i).fGraphMax, fGraphYmax)
            Next
        End If
        If fEndLineX >= 0 Then
            ' The end line of the sample before is taken away again.
            Using b As New SolidBrush(picGraph2.BackColor)
                picGraph2.Graphics.FillRectangle(b, CSng(fEndLineX), 0, 1, CSng(fGraphYmax + 1))
            End Using
            fEndLineX = -1
        End If
        For i As Short = 0 To wMaxGraph - 1
            If sGraph(i).lNumber = 0 Or sGraph(i).bCurveBlank Then Continue For
            fYNew = ValueToY(i, sGraph(i).fValue, sGraph(i).fGraphMin, sGraph(i).fGraphMax, fGraphYmax)
            Using p As New Pen(ColorFromOle(sGraph(i).lColor), If(sGraph(i).bCurveHighLight, 3, 1))
                picGraph2.Graphics.DrawLine(p, CSng(fXOld), CSng(sGraph(i).fYOldPos), CSng(fX), CSng(fYNew))
            End Using
            sGraph(i).fYOldPos = fYNew
        Next
        If Not bWithoutEndLine Then
            ' The end line marks where the sweep writes.
            fEndLineX = fX + 2
            Using p As New Pen(ColorFromOle(lEndLineColor), 1)
                picGraph2.Graphics.DrawLine(p, CSng(fEndLineX), 0, CSng(fEndLineX), CSng(fGraphYmax))
            End Using
        End If
        fXOld = fX
        picGraph2.Invalidate()
    End Sub

    ''' <summary>Pixel row of fValue on a picture fHeight high showing fMin (bottom) to fMax (top).</summary>
    Private Function ValueToY(ByVal i As Integer, ByVal fValue As Double, ByVal fMin As Double, ByVal fMax As Double, ByVal fHeight As Double) As Double
        If fMax = fMin Then Return fHeight
        Dim fY As Double = fHeight - (fValue - fMin) * fHeight / (fMax - fMin)
        Return Math.Max(-1, Math.Min(fHeight + 1, fY))
    End Function

    ''' <summary>The entries of sSavePos from the oldest to the newest.</summary>
    Private Function SavedIndices() As List(Of Integer)
        Dim oList As New List(Of Integer)
        If lAktSavePos < 0 Then Return oList
        If bSavePosOverflow Then
            For k As Integer = lAktSavePos + 1 To sGraphOptionsT.lMaxSavePoints
                oList.Add(k)
            Next
        End If
        For k As Integer = 0 To lAktSavePos
            oList.Add(k)
        Next
        Return oList
    End Function

    ''' <summary>The time (s) of each entry of SavedIndices, counted back from the newest.</summary>
    Private Function SavedTimes(ByVal oIndex As List(Of Integer)) As Double()
        Dim fTime(oIndex.Count - 1) As Double
        Dim fT As Double = fGraphTime
        For k As Integer = oIndex.Count - 1 To 0 Step -1
            fTime(k) = fT
            fT -= sSavePos(oIndex(k)).X / 1000
        Next
        Return fTime
    End Function

    ''' <summary>Draws the stored curves from fTStart to fTEnd (s) and the value ranges of level wLevel into oPic.</summary>
    Private Sub PaintSaved(ByVal oPic As BufferedDraw, ByVal fTStart As Double, ByVal fTEnd As Double, ByVal wLevel As Integer)
        Dim oIndex As List(Of Integer) = SavedIndices()
        Dim fTime() As Double = SavedTimes(oIndex)
        Dim fW As Double = oPic.ClientRectangle.Width
        Dim fH As Double = oPic.ClientRectangle.Height - 1
        Dim fMin, fMax As Double
        For i As Integer = 0 To wMaxGraph - 1
            If sGraph(i).lNumber = 0 Or sGraph(i).bCurveBlank Then Continue For
            If wLevel < 0 Then
                fMin = sGraph(i).fGraphMin : fMax = sGraph(i).fGraphMax
            Else
                fMin = fZoomLevelMin(wLevel, i) : fMax = fZoomLevelMax(wLevel, i)
            End If
            Using p As New Pen(ColorFromOle(sGraph(i).lColor), If(sGraph(i).bCurveHighLight, 3, 1))
                ' A start beyond the newest entry is left from before the buffer was cleared.
                Dim bStarted As Boolean = (lSavePosStart(i) <= 0) Or (Not bSavePosOverflow And lSavePosStart(i) > lAktSavePos)
                For k As Integer = 1 To oIndex.Count - 1
                    If oIndex(k) = lSavePosStart(i) Then bStarted = True : Continue For
                    If Not bStarted Or sSavePos(oIndex(k)).X = 0 Then Continue For
                    If fTime(k) < fTStart Or fTime(k - 1) > fTEnd Then Continue For
                    oPic.Graphics.DrawLine(p, CSng((fTime(k - 1) - fTStart) * fW / (fTEnd - fTStart)), CSng(ValueToY(i, sSavePos(oIndex(k - 1)).Y(i), fMin, fMax, fH)),
                                              CSng((fTime(k) - fTStart) * fW / (fTEnd - fTStart)), CSng(ValueToY(i, sSavePos(oIndex(k)).Y(i), fMin, fMax, fH)))
                Next
            End Using
        Next
    End Sub

    ''' <summary>Draws the graph window again from the stored samples (after stop, scroll, resize or a changed curve).</summary>
    Private Sub PaintSavedGrafik()
        Try
            If fTPix = 0 Then Exit Sub
            picGraph2.Graphics.Clear(picGraph2.BackColor)
            PaintGrid()
            Dim fTStart As Double = fPaintTimeOffset - fGridDelta * fDeltaScroll
            PaintSaved(picGraph2, fTStart, fTStart + wTimeBase, -1)
            If bGrafikStart Then
                bGraphInit = True
            End If
            picGraph2.Invalidate()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Time (s) under pixel fX of the graph window.</summary>
    Private Function PixelToTime(ByVal fX As Double) As Double
        Return fPaintTimeOffset - fGridDelta * fDeltaScroll + fX * fTPix / 1000
    End Function

    ''' <summary>The stored entry at or before time fT; fGlobalHandOver1 gets the weight towards the next entry.</summary>
    Private Function SampleAtTime(ByVal fT As Double) As Integer
        Dim oIndex As List(Of Integer) = SavedIndices()
        If oIndex.Count = 0 Then Return -1
        Dim fTime() As Double = SavedTimes(oIndex)
        If fT < fTime(0) Or fT > fTime(oIndex.Count - 1) Then Return -1
        For k As Integer = oIndex.Count - 1 To 0 Step -1
            If fTime(k) <= fT Then
                If k < oIndex.Count - 1 AndAlso fTime(k + 1) > fTime(k) Then
                    fGlobalHandOver1 = (fT - fTime(k)) / (fTime(k + 1) - fTime(k))
                Else
                    fGlobalHandOver1 = 0
                End If
                Return oIndex(k)
            End If
        Next
        Return -1
    End Function

    Private Function ParamValueInCursorPos(ByVal fX As Double) As Integer
        Return SampleAtTime(PixelToTime(fX))
    End Function

    Private Function ParamValueInZoomCursorPos(ByVal fX As Double) As Integer
        If fGraphZoomXmax = 0 Then Return -1
        Return SampleAtTime(fZoomXStart + (fZoomXEnd - fZoomXStart) * fX / fGraphZoomXmax)
    End Function

#End Region

#Region "Zoom"

    ''' <summary>
    ''' Shows the zoom window: a new rectangle (sZoomBorder of the level shown) opens the next
    ''' level; + / - (wAktZoomLevel changed) show a level made before; a resize draws the level again.
    ''' </summary>
    Private Sub Zoom()
        Dim wFrom As Short
        Dim i As Integer
        Try
            If Not bPicZoomActive Then
                ' Level 0 is the graph window as it is.
                fZoomLevelXStart(0) = PixelToTime(0)
                fZoomLevelXEnd(0) = PixelToTime(fGraphXmax)
                For i = 0 To wMaxGraph - 1
                    fZoomLevelMin(0, i) = sGraph(i).fGraphMin
                    fZoomLevelMax(0, i) = sGraph(i).fGraphMax
                Next
                wShownZoomLevel = 0
                wAktZoomLevel = 0
                wMaxZoomLevel = 0
            End If
            ' After a resize (the zoom window has another size than when it was drawn) the level
            ' shown is only drawn again.
            Dim bResized As Boolean = bPicZoomActive And picZoom.Visible And picZoom.Size <> picGraph2.Size
            If wShownZoomLevel = wAktZoomLevel And Not bResized And wAktZoomLevel < kMaxZoomLevel Then
                ' A new rectangle in the level shown: the next level is made from it.
                wFrom = wAktZoomLevel
                Dim fW As Double = If(wFrom = 0, fGraphXmax, fGraphZoomXmax)
                Dim fH As Double = If(wFrom = 0, fGraphYmax, fGraphZoomYmax)
                If fW <= 0 Or fH <= 0 Then Exit Sub
                With sZoomBorder(wFrom)
                    MakeNextZoomLevel(wFrom, .X1, .x2, .y1, .y2, fW, fH, wMaxGraph, fZoomLevelXStart, fZoomLevelXEnd, fZoomLevelMin, fZoomLevelMax)
                End With
                wAktZoomLevel = wFrom + 1
                wMaxZoomLevel = wAktZoomLevel
            End If
            If wAktZoomLevel = 0 Then
                PicZoomOff()
                Exit Sub
            End If
            wShownZoomLevel = wAktZoomLevel
            fZoomXStart = fZoomLevelXStart(wAktZoomLevel)
            fZoomXEnd = fZoomLevelXEnd(wAktZoomLevel)
            For i = 0 To wMaxGraph - 1
                sGraph(i).fZoomMin = fZoomLevelMin(wAktZoomLevel, i)
                sGraph(i).fZoomMax = fZoomLevelMax(wAktZoomLevel, i)
            Next

            ShowZoomWindow(picZoom, picGraph2, fGraphZoomXmax, fGraphZoomYmax)
            If fZoomXEnd > fZoomXStart Then PaintSaved(picZoom, fZoomXStart, fZoomXEnd, wAktZoomLevel)
            picZoom.Invalidate()
            bPicZoom = True
            bPicZoomActive = True
            fXStart = fZoomXStart
            fXEnd = fZoomXEnd
            picScalaX.Refresh()
            picScalaY.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>True when the pointer is in the 5-pixel edge of the zoom window; sZoomMove tells which edges.</summary>
    Private Function CheckZoomMoveZone(ByVal X As Single, ByVal Y As Single) As Boolean
        sZoomMove.bLeft = X <= 5
        sZoomMove.bRight = X >= picZoom.ClientRectangle.Width - 5
        sZoomMove.bUp = Y <= 5
        sZoomMove.bDown = Y >= picZoom.ClientRectangle.Height - 5
        Return sZoomMove.bLeft Or sZoomMove.bRight Or sZoomMove.bUp Or sZoomMove.bDown
    End Function

#End Region

#Region "Print, copy and recorder"

    ''' <summary>Puts the curves of the window (stored samples, time in s) into oChart for the report.</summary>
    Private Sub GrafIntoC1Chart(ByVal oChart As C1Chart)
        Dim oIndex As List(Of Integer) = SavedIndices()
        Dim fTime() As Double = SavedTimes(oIndex)
        Dim fTStart As Double = If(bPicZoomActive, fZoomXStart, PixelToTime(0))
        Dim fTEnd As Double = If(bPicZoomActive, fZoomXEnd, PixelToTime(fGraphXmax))
        Dim ser As ChartDataSeriesCollection = oChart.ChartGroups(0).ChartData.SeriesList
        oChart.ChartGroups(0).ChartType = Chart2DTypeEnum.XYPlot
        ser.Clear()
        ser.AddNewSeries()
        zoomGrafN.Clear()
        For i As Integer = 0 To wMaxGraph - 1
            If sGraph(i).lNumber = 0 Or sGraph(i).bCurveBlank Then Continue For
            Dim fMin As Double = If(bPicZoomActive, sGraph(i).fZoomMin, sGraph(i).fGraphMin)
            Dim fMax As Double = If(bPicZoomActive, sGraph(i).fZoomMax, sGraph(i).fGraphMax)
            Dim oX As New List(Of Double), oY As New List(Of Double)
            For k As Integer = 0 To oIndex.Count - 1
                If fTime(k) < fTStart Or fTime(k) > fTEnd Then Continue For
                oX.Add(fTime(k))
                ' Every curve is scaled to 0..100 % of its own range, so one axis serves them all.
                oY.Add(If(fMax = fMin, 0, (sSavePos(oIndex(k)).Y(i) - fMin) * 100 / (fMax - fMin)))
            Next
            Dim oSeries As ChartDataSeries = ser.AddNewSeries()
            oSeries.LineStyle.Color = ColorFromOle(sGraph(i).lPrintColor)
            oSeries.LineStyle.Thickness = 1
            oSeries.SymbolStyle.Size = 0
            oSeries.X.CopyDataIn(oX.ToArray)
            oSeries.Y.CopyDataIn(oY.ToArray)
            zoomGrafN.Add(i)
        Next
        oChart.ChartArea.AxisX.Min = fTStart
        oChart.ChartArea.AxisX.Max = fTEnd
        oChart.ChartArea.AxisY.Min = 0
        oChart.ChartArea.AxisY.Max = 100
    End Sub

    ''' <summary>Builds the report of the window into oDoc for the clipboard.</summary>
    Private Sub DruckBildInDok(ByVal oDoc As C1PrintDocument)
        Invoke(New Action(Sub() MakeReport(oDoc, RecorderPrintType.eClipboard)))
    End Sub

    ''' <summary>Puts the picture of the graph window into the clipboard.</summary>
    Private Sub CopyToPicture()
        Invoke(New Action(Sub()
                              Dim oBmp As New Bitmap(picGraph2.Width, picGraph2.Height)
                              picGraph2.DrawToBitmap(oBmp, New Rectangle(0, 0, oBmp.Width, oBmp.Height))
                              oCopyImage = oBmp
                              updateControl()
                          End Sub))
    End Sub

    ''' <summary>Runs on the window's thread: the copied picture goes into the clipboard.</summary>
    Private Sub updateControl()
        If oCopyImage IsNot Nothing Then Clipboard.SetImage(oCopyImage)
    End Sub

    ''' <summary>Saves the stored samples of the window as a recorder file (sFileDlg(3)).</summary>
    Public Sub SaveCurrentData()
        Dim fMTimerSave As Double = fMTimer
        Dim fValues(wMaxGraph - 1) As Double
        Try
            If lAktSavePos = -1 Then Exit Sub
            For i As Integer = 0 To wMaxGraph - 1
                fValues(i) = sGraph(i).fValue
            Next
            bRecorderTimerInit = True
            fMTimer = 0
            For Each k As Integer In SavedIndices()
                fMTimer += sSavePos(k).X
                For i As Integer = 0 To wMaxGraph - 1
                    sGraph(i).fValue = sSavePos(k).Y(i)
                Next
                RecorderSaveData()
                If bRecError Then Exit Sub
            Next
            RecorderSetEndMark()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            fMTimer = fMTimerSave
            For i As Integer = 0 To wMaxGraph - 1
                sGraph(i).fValue = fValues(i)
            Next
        End Try
    End Sub

    ''' <summary>The window's stored samples into the recorder file chosen by the file dialog.</summary>
    Private Sub SaveBildInRec()
        Dim oDlg As New SaveFileDialog
        oDlg.InitialDirectory = sFileDlg(3).sPath
        oDlg.Filter = "Recorder (*.rec)|*.rec|Recorder DB (*.recdb)|*.recdb"
        If oDlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        sFileDlg(3).sPath = GetPath(oDlg.FileName)
        sFileDlg(3).sFileName = Files.GetFilename(oDlg.FileName)
        SaveCurrentData()
    End Sub

#End Region

End Class

''' <summary>Ctrl+C in the trend window: builds the report and copies the graph, on a task.</summary>
Friend Class CopyThread
    Public GreenRec As frmGraphT
    Public Printer As C1.C1Preview.C1PrintDocument

    Public Sub DoTheCopy()
        GreenRec.CopyGraph(Printer)
    End Sub
End Class

Partial Friend Class frmGraphT
    Friend Sub CopyGraph(ByVal oDoc As C1.C1Preview.C1PrintDocument)
        oDoc.OriginAtMargins = False
        DruckBildInDok(oDoc)
        CopyToPicture()
    End Sub
End Class
