Imports HwParameters

Partial Friend Class frmGraphX

    ''' <summary>Tick count (ms) of the last sample; 0 before the first one.</summary>
    Dim lLastTick As Integer
    ''' <summary>The X and curve value ranges of each zoom level (0 = the whole graph window).</summary>
    Dim fZoomLevelXStart(11) As Double
    ''' <summary>
    ''' Start and end of the X range for each zoom level; with the zoom arrays below they are
    ''' indexed 0 to 11, and Zoom builds new levels only up to 10.
    ''' </summary>
    Dim fZoomLevelXEnd(11) As Double
    ''' <summary>
    ''' Curve ranges per zoom level and curve index; the second bound of 20 gives 21 curve slots, so
    ''' loops up to wMaxGraph - 1 must stay within it.
    ''' </summary>
    Dim fZoomLevelMin(11, 20) As Double
    Dim fZoomLevelMax(11, 20) As Double
    ''' <summary>
    ''' Level last drawn in the zoom window, -1 when none; Zoom compares it with wAktZoomLevel to
    ''' tell a new rectangle (equal) from a + / - step (different).
    ''' </summary>
    Dim wShownZoomLevel As Short = -1

#Region "Parameters and sets"

    ''' <summary>
    ''' The curve rows (row 1 = the X parameter) and the read parameters follow their numbers
    ''' again; online the communication sets are rebuilt.
    ''' </summary>
    Private Sub CheckParamSets()
        Try
            For i As Integer = 0 To wMaxGraph - 1
                ' Grid row i + 1 belongs to curve i because row 0 is the header; the colon puts
                ' CheckCurveOpt under the same If, so it runs only when the row exists.
                If i + 1 < FlxParams.Rows.Count Then SetGraphParam(i, sGraph(i).lNumber) : CheckCurveOpt(i)
                If i + 1 < FlxParams2.Rows.Count Then SetIndicateParam(i, sGraphNo(i).lNumber)
            Next
            ' The X scale follows curve 0 only when it has a parameter and a valid range;
            ' otherwise the previous fXScaleMin and fXScaleMax stay.
            If sGraph(0).lNumber <> 0 And sGraph(0).fGraphMax > sGraph(0).fGraphMin Then
                fXScaleMin = sGraph(0).fGraphMin
                fXScaleMax = sGraph(0).fGraphMax
            End If
            ' Set numbers are fetched once (0 means none yet); bSetInit keeps the result of
            ' MakeGraphSet, so GraphTask calls this again while it is False.
            If bOnline And Not bRecorderDataShow Then
                If wGraphXSetNumber = 0 Then wGraphXSetNumber = GetNewSetNumber()
                If wParamXSetNumber = 0 Then wParamXSetNumber = GetNewSetNumber()
                bSetInit = MakeGraphSet()
                MakeParamSet()
            End If
            CheckAllRows()
            picScalaX.Refresh()
            picScalaY.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>lNewNumber as lNumber (with bSearch a number without parameter goes on to the next existing one); False when wNewIndex names no row.</summary>
    Private Function GetNewNumber(ByVal bSearch As Boolean, ByRef lNumber As Integer) As Boolean
        Dim bBack As Boolean
        ' lNumber gets lNewNumber even when False is returned, so the caller's variable is always
        ' set.
        lNumber = lNewNumber
        ' wNewIndex is a 1-based row, so 1 to wMaxGraph are accepted.
        If wNewIndex < 1 Or wNewIndex > wMaxGraph Then Return False
        ' The search runs only for a positive number with no parameter (index 0) and only when
        ' bSearch is set.
        If lNumber > 0 And GetParamIndexOfNumber(lNumber) = 0 And bSearch Then
            lNumber = SearchNextNumber(lNumber, bParamSearchDir, bBack, 1)
        End If
        Return True
    End Function

    ''' <summary>Puts parameter lNewNumber into curve row wNewIndex (sGraph(wNewIndex - 1); row 1 is the X axis).</summary>
    Private Sub NewGraphNumber(ByVal bSearch As Boolean)
        Dim lNumber As Integer
        Try
            If Not GetNewNumber(bSearch, lNumber) Then Exit Sub
            ' A changed number makes the next sample the curve's start, so PaintPoint draws it as
            ' a point instead of joining the old parameter's line; with lAktSavePos 41, sample 42
            ' starts fresh.
            If sGraph(wNewIndex - 1).lNumber <> lNumber Then lSavePosStart(wNewIndex - 1) = lAktSavePos + 1
            SetGraphParam(wNewIndex - 1, lNumber)
            bNewNumber = True
            ' Only a searched change rebuilds the sets right away; otherwise bNewNumber is left
            ' for later handling.
            If bSearch Then CheckParamSets()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Puts parameter lNewNumber into row wNewIndex of the read parameters (FlxParams2, sGraphNo).</summary>
    Private Sub NewIndicateNumber(ByVal bSearch As Boolean)
        Dim lNumber As Integer
        Try
            If Not GetNewNumber(bSearch, lNumber) Then Exit Sub
            SetIndicateParam(wNewIndex - 1, lNumber)
            bNewNumber2 = True
            ' Read parameters live in their own set, so only MakeParamSet is rebuilt.
            If bSearch And bOnline Then MakeParamSet()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Curve i shows parameter lNumber (0 empties it): scale from the parameter's limits, its row in FlxParams.</summary>
    Private Sub SetGraphParam(ByVal i As Integer, ByVal lNumber As Integer)
        ' Index 0 means the number has no parameter and the curve is emptied.
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        With sGraph(i)
            If lIndex = 0 Then
                .lNumber = 0
                .lParIndex = 0
                ' Clearing starts at column 1, so column 0 of the row is kept.
                FlxParams.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, FlxParams.GetCellRange(i + 1, 1, i + 1, FlxParams.Cols.Count - 1))
                Exit Sub
            End If
            Dim bNew As Boolean = (.lNumber <> lNumber)
            .lNumber = lNumber
            .lParIndex = lIndex
            .sFormat = sParams(lIndex).sFormat
            .bHexValue = sParams(lIndex).bHexValue
            .fParMin = sParams(lIndex).fParMin
            .fParMax = sParams(lIndex).fParMax
            ' The graph range returns to the parameter limits only for a new parameter or an
            ' invalid range, so a range set by hand survives a refresh of the same parameter.
            If bNew Or .fGraphMax <= .fGraphMin Then
                .fGraphMin = .fParMin
                ' With equal limits, e.g. 5 and 5, the range becomes 5 to 6, keeping fGraphMax
                ' above fGraphMin so YToPixel never divides by zero.
                .fGraphMax = If(.fParMax > .fParMin, .fParMax, .fParMin + 1)
            End If
            .fValue = sParams(lIndex).fValue
            ' The min and max tracking restarts at the current value, as GraphTask widens it from
            ' there.
            .fMinValue = .fValue
            .fMaxValue = .fValue
            FlxParams(i + 1, eColNameGraphParams.Number) = .lNumber
            FlxParams(i + 1, eColNameGraphParams.Name) = sParams(lIndex).sName
            FlxParams(i + 1, eColNameGraphParams.Min) = GetRecorderParamFormat(i, .fGraphMin)
            FlxParams(i + 1, eColNameGraphParams.Max) = GetRecorderParamFormat(i, .fGraphMax)
            FlxParams(i + 1, eColNameGraphParams.Value) = GetRecorderParamFormat(i, .fValue)
            FlxParams(i + 1, eColNameGraphParams.Unit) = sParams(lIndex).sUnit
        End With
    End Sub

    ''' <summary>Read parameter i shows parameter lNumber (0 empties it) in FlxParams2.</summary>
    Private Sub SetIndicateParam(ByVal i As Integer, ByVal lNumber As Integer)
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        With sGraphNo(i)
            If lIndex = 0 Then
                .lNumber = 0
                .lParIndex = 0
                FlxParams2.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, FlxParams2.GetCellRange(i + 1, 0, i + 1, FlxParams2.Cols.Count - 1))
                Exit Sub
            End If
            .lNumber = lNumber
            .lParIndex = lIndex
            FlxParams2(i + 1, eColNameReadingParams.Number) = lNumber
            FlxParams2(i + 1, eColNameReadingParams.Name) = sParams(lIndex).sName
            FlxParams2(i + 1, eColNameReadingParams.Value) = GetParamFormat(lIndex, sParams(lIndex).fValue, True)
            FlxParams2(i + 1, eColNameReadingParams.Unit) = sParams(lIndex).sUnit
        End With
    End Sub

    ''' <summary>Checks a key typed into a range cell of curve wIndex shown from recorder data (0 = reject).</summary>
    Private Function GetKeyParRecValue(ByVal iKeyAscii As Integer, ByVal sText As String, ByVal wSelStart As Integer, ByVal wSelLength As Integer, ByVal wIndex As Integer) As Integer
        Dim cKey As Char = ChrW(iKeyAscii)
        ' Control keys such as backspace and all digits always pass.
        If Char.IsControl(cKey) Or Char.IsDigit(cKey) Then Return iKeyAscii
        ' Hex cells accept hex digits as upper case and reject anything else, so a sign or
        ' separator is never allowed there.
        If sGraph(wIndex).bHexValue Then Return If(Uri.IsHexDigit(cKey), AscW(Char.ToUpper(cKey)), 0)
        ' A minus is kept only at position 0 and only once; typing '-' at the start of "12"
        ' passes, at the start of "-12" it returns 0.
        If cKey = "-"c Then Return If(wSelStart = 0 And Not sText.Contains("-"), iKeyAscii, 0)
        ' Either '.' or ',' counts as the decimal separator, and only one of them may be in the
        ' text.
        If cKey = "."c Or cKey = ","c Then Return If(Not (sText.Contains(".") Or sText.Contains(",")), iKeyAscii, 0)
        Return 0
    End Function

#End Region

#Region "Live graph"

    ''' <summary>
    ''' One pass of the live X-Y graph (from MainLoop): reads the set, stores the sample, draws
    ''' every curve against the X parameter (row 1), writes the recorder and shows the values.
    ''' </summary>
    Private Sub GraphTask()
        Dim lTick As Integer
        Dim fDelta As Double
        Try
            ' Offline or while recorder data is shown, nothing is read.
            If Not bOnline Or bRecorderDataShow Then Exit Sub
            If Not (bGrafikStart Or bRecorderOn Or bSet2Started) Then Exit Sub
            ' A failed set build is retried on every pass until bSetInit is True.
            If Not bSetInit Then CheckParamSets()
            If Not bSetInit Then Exit Sub
            If Not GetSet(wGraphXSetNumber) Then Exit Sub

            lTick = Environment.TickCount
            ' The first sample gets a delta of 0; ticks 1000 then 1050 give fDelta 50 and add 50
            ' ms to fMTimer.
            If lLastTick = 0 Then lLastTick = lTick
            fDelta = lTick - lLastTick
            lLastTick = lTick
            fMTimer += fDelta
            lblScanRate.Text = Format(fDelta, "0") & " ms"
            For i As Integer = 0 To wMaxGraph - 1
                ' Empty slots are skipped, so their stored values stay as they were.
                If sGraph(i).lNumber = 0 Then Continue For
                With sGraph(i)
                    .fValue = sParams(.lParIndex).fValue
                    If .fValue < .fMinValue Then .fMinValue = .fValue
                    If .fValue > .fMaxValue Then .fMaxValue = .fValue
                End With
                FlxParams(i + 1, eColNameGraphParams.Value) = GetParamFormat(sGraph(i).lParIndex, sGraph(i).fValue, False)
            Next
            ' Read parameters are refreshed at most every 500 ms of fMTimer; fParamTimer 0 forces
            ' the first read.
            If bSet2Started And (fMTimer - fParamTimer >= 500 Or fParamTimer = 0) Then
                fParamTimer = fMTimer
                If GetSet(wParamXSetNumber) Then
                    For i As Integer = 0 To wMaxGraph - 1
                        If sGraphNo(i).lNumber <> 0 Then FlxParams2(i + 1, eColNameReadingParams.Value) = GetParamFormat(sGraphNo(i).lParIndex, sParams(sGraphNo(i).lParIndex).fValue, True)
                    Next
                End If
            End If
            ' The recorder writes once at least lRecScanRate ms of fMTimer lie after fRecTimer.
            If bRecorderOn And fMTimer - fRecTimer >= sGraphOptionsX.lRecScanRate Then RecorderSaveData()
            ' Samples are stored only when row 1 holds an X parameter, since every point is placed
            ' by that value.
            If bGrafikStart And sGraph(0).lNumber <> 0 Then
                If sSavePos Is Nothing Then Exit Sub
                ' bSavePosInit is consumed once, so only the first sample after a start gets X 0
                ' and is drawn as a point.
                Dim bFirst As Boolean = bSavePosInit
                bSavePosInit = False
                lAktSavePos += 1
                ' sSavePos is a ring; after the wrap bSavePosOverflow tells SavedIndices and
                ' PaintPoint that the entries after lAktSavePos are the older ones.
                If lAktSavePos > UBound(sSavePos) Then
                    lAktSavePos = 0
                    bSavePosOverflow = True
                End If
                With sSavePos(lAktSavePos)
                    ' X marks a sample a line leads to (0: a new start).
                    .X = If(bFirst, 0, Math.Max(1, fDelta))
                    For i As Integer = 0 To wMaxGraph - 1
                        .Y(i) = sGraph(i).fValue
                    Next
                End With
                ' Only the new sample is drawn, with the graph ranges (-1), so each pass adds one
                ' step to the picture.
                PaintPoint(picGraph, lAktSavePos, -1)
                picGraph.Invalidate()
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>Pixel column of the X value fX between fMin and fMax on a picture fWidth wide.</summary>
    Private Function XToPixel(ByVal fX As Double, ByVal fMin As Double, ByVal fMax As Double, ByVal fWidth As Double) As Single
        ' An empty range puts every value at column 0.
        If fMax = fMin Then Return 0
        ' Values are clamped to -1 to fWidth + 1, so outside values sit just past the edge; range
        ' 0 to 100 at width 500 puts 20 at 100 and 150 at 501.
        Return CSng(Math.Max(-1, Math.Min(fWidth + 1, (fX - fMin) * fWidth / (fMax - fMin))))
    End Function

    ''' <summary>Pixel row of fValue between fMin (bottom) and fMax (top) on a picture fHeight high.</summary>
    Private Function YToPixel(ByVal fValue As Double, ByVal fMin As Double, ByVal fMax As Double, ByVal fHeight As Double) As Single
        ' Y grows downward, so fMin maps to fHeight (bottom); range 0 to 10 at height 200 puts 2.5
        ' at 200 - 50 = 150.
        If fMax = fMin Then Return CSng(fHeight)
        Return CSng(Math.Max(-1, Math.Min(fHeight + 1, fHeight - (fValue - fMin) * fHeight / (fMax - fMin))))
    End Function

    ''' <summary>The entries of sSavePos from the oldest to the newest.</summary>
    Private Function SavedIndices() As List(Of Integer)
        Dim oList As New List(Of Integer)
        ' Before the first sample (lAktSavePos -1) the list is empty.
        If lAktSavePos < 0 Or sSavePos Is Nothing Then Return oList
        ' After a wrap the oldest entries follow lAktSavePos; with UBound 4 and lAktSavePos 1 the
        ' order is 2, 3, 4, 0, 1.
        If bSavePosOverflow Then
            For k As Integer = lAktSavePos + 1 To UBound(sSavePos)
                oList.Add(k)
            Next
        End If
        For k As Integer = 0 To lAktSavePos
            oList.Add(k)
        Next
        Return oList
    End Function

    ''' <summary>Draws sample k of every curve into oPic (wLevel -1: graph ranges, else a zoom level), as a line from the sample before or as a point.</summary>
    Private Sub PaintPoint(ByVal oPic As BufferedDraw, ByVal k As Integer, ByVal wLevel As Integer)
        Dim fW As Double = oPic.ClientRectangle.Width
        ' One less than the height, so a value at fMin lands on the last visible row.
        Dim fH As Double = oPic.ClientRectangle.Height - 1
        ' The previous sample in ring order: at entry 0 it is the last entry only after a wrap,
        ' otherwise -1 for none.
        Dim kOld As Integer = If(k = 0, If(bSavePosOverflow, UBound(sSavePos), -1), k - 1)
        Dim fXMin As Double = If(wLevel < 0, fXScaleMin, fZoomLevelXStart(wLevel))
        Dim fXMax As Double = If(wLevel < 0, fXScaleMax, fZoomLevelXEnd(wLevel))
        ' Every curve is plotted against Y(0), the stored value of the X parameter.
        Dim x As Single = XToPixel(sSavePos(k).Y(0), fXMin, fXMax, fW)
        ' Curve 0 is the X axis and is not drawn itself.
        For i As Integer = 1 To wMaxGraph - 1
            If sGraph(i).lNumber = 0 Or sGraph(i).bCurveBlank Then Continue For
            Dim fMin As Double = If(wLevel < 0, sGraph(i).fGraphMin, fZoomLevelMin(wLevel, i))
            Dim fMax As Double = If(wLevel < 0, sGraph(i).fGraphMax, fZoomLevelMax(wLevel, i))
            Dim y As Single = YToPixel(sSavePos(k).Y(i), fMin, fMax, fH)
            Using p As New Pen(ColorFromOle(sGraph(i).lColor), If(sGraph(i).bCurveHighLight, 3, 1))
                ' A point is drawn in point mode, for a start sample (X 0), without a previous
                ' sample, or at the curve's first sample since its parameter changed.
                If bCurveLineOrPoint Or sSavePos(k).X = 0 Or kOld < 0 OrElse k = lSavePosStart(i) Then
                    ' A 2 by 2 rectangle centred on the sample.
                    oPic.Graphics.DrawRectangle(p, x - 1, y - 1, 2, 2)
                Else
                    ' The line starts at the previous sample mapped with the same ranges, so zoom
                    ' levels and the graph stay consistent.
                    oPic.Graphics.DrawLine(p, XToPixel(sSavePos(kOld).Y(0), fXMin, fXMax, fW), YToPixel(sSavePos(kOld).Y(i), fMin, fMax, fH), x, y)
                End If
            End Using
        Next
    End Sub

    ''' <summary>Draws the graph window again from the stored samples.</summary>
    Private Sub PaintSavedGrafik()
        Try
            picGraph.Graphics.Clear(picGraph.BackColor)
            PaintGrid()
            ' Replaying oldest to newest lets each line join the sample drawn just before it.
            For Each k As Integer In SavedIndices()
                PaintPoint(picGraph, k, -1)
            Next
            picGraph.Invalidate()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>The X scale under the graph: the range of the X parameter (row 1) with its grid steps.</summary>
    Private Sub PaintXScala(ByVal gpicScalaX As Graphics)
        Try
            ' While zoom is active the scale shows the zoom range instead of the graph range.
            Dim fStart As Double = If(bPicZoomActive, fZoomXStart, fXScaleMin)
            Dim fEnd As Double = If(bPicZoomActive, fZoomXEnd, fXScaleMax)
            ' An empty or reversed range draws no labels.
            If fEnd <= fStart Then Exit Sub
            Dim fDelta As Double = GetGridDelta(fStart, fEnd)
            If fDelta <= 0 Then Exit Sub
            Dim sFormat As String = GetScaleFormat(fDelta)
            Dim fLeft As Single = picScalaY.ClientRectangle.Width
            gpicScalaX.DrawString(Format(fStart, sFormat), Me.Font, Brushes.Black, fLeft, 0)
            ' The first inner label is the first multiple of fDelta after fStart: fStart 3 with
            ' fDelta 2 gives 4; fStart 4 gives 4 first, which the next line lifts to 6, as fStart
            ' already has its label.
            Dim fStep As Double = Math.Ceiling(fStart / fDelta) * fDelta
            If fStep <= fStart Then fStep += fDelta
            ' Inner labels stop half a step before fEnd so they do not overlap the end label.
            While fStep < fEnd - fDelta / 2
                Dim sText As String = Format(fStep, sFormat)
                ' Each label is centred on its pixel column, offset by the width of the Y scale.
                gpicScalaX.DrawString(sText, Me.Font, Brushes.Black, CSng(fLeft + (fStep - fStart) * fGraphXmax / (fEnd - fStart) - TextWidth(sText, gpicScalaX) / 2), 0)
                fStep += fDelta
            End While
            Dim sEnd As String = Format(fEnd, sFormat)
            ' The end label is right-aligned to the graph's right edge.
            gpicScalaX.DrawString(sEnd, Me.Font, Brushes.Black, CSng(fLeft + picGraph.ClientRectangle.Width - TextWidth(sEnd, gpicScalaX)), 0)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Moves the crosshair to X/Y of the graph window (arrow keys) and shows the values there.</summary>
    Private Sub GraphMouseMove(ByVal X As Single, ByVal Y As Single)
        Try
            ' The crosshair is kept inside 0 to fGraphXmax - 1 and 0 to fGraphYmax.
            If X > fGraphXmax - 1 Then X = CSng(fGraphXmax - 1)
            If X < 0 Then X = 0
            If Y > fGraphYmax Then Y = CSng(fGraphYmax)
            If Y < 0 Then Y = 0
            picVerticalHair.Left = CInt(picGraph.Left + X)
            picHorizontalHair.Top = CInt(picGraph.Top + Y)
            picGraph.Refresh()
            ' The clamped position is stored, so a Left key at X 0 yields -1, is clamped again and
            ' stays at 0.
            fMouseOldX = X
            fMouseOldY = Y
            ' While drawing runs the Y scale is refreshed elsewhere, so it is skipped here.
            If Not bGrafikStart Then picScalaY.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Zoom"

    ''' <summary>
    ''' Shows the zoom window: a new rectangle (sZoomBorder of the level shown) opens the next
    ''' level; + / - (wAktZoomLevel changed) show a level made before; a resize draws it again.
    ''' </summary>
    Private Sub Zoom()
        Dim i As Integer
        Try
            ' Opening zoom from the normal graph captures level 0 from the current graph ranges
            ' and resets all level counters.
            If Not bPicZoomActive Then
                fZoomLevelXStart(0) = fXScaleMin
                fZoomLevelXEnd(0) = fXScaleMax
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
            Dim bResized As Boolean = bPicZoomActive And picZoom.Visible And picZoom.Size <> picGraph.Size
            ' A new level is built only from the level shown and below level 10, so at most level
            ' 10 exists.
            If wShownZoomLevel = wAktZoomLevel And Not bResized And wAktZoomLevel < 10 Then
                Dim wFrom As Short = wAktZoomLevel
                ' The rectangle of level 0 was drawn on the graph window, deeper ones on the zoom
                ' window, so the matching size is used.
                Dim fW As Double = If(wFrom = 0, fGraphXmax, fGraphZoomXmax)
                Dim fH As Double = If(wFrom = 0, fGraphYmax, fGraphZoomYmax)
                If fW <= 0 Or fH <= 0 Then Exit Sub
                With sZoomBorder(wFrom)
                    ' The rectangle of the current level and the window size go to
                    ' MakeNextZoomLevel with the level arrays; the next line then takes level
                    ' wFrom + 1 as current.
                    MakeNextZoomLevel(wFrom, .X1, .x2, .y1, .y2, fW, fH, wMaxGraph, fZoomLevelXStart, fZoomLevelXEnd, fZoomLevelMin, fZoomLevelMax)
                End With
                wAktZoomLevel = wFrom + 1
                ' The new level becomes the deepest, so levels made earlier above it are no longer
                ' reached with +.
                wMaxZoomLevel = wAktZoomLevel
            End If
            ' Level 0 is the plain graph, so zoom is switched off instead of drawn.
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
            ShowZoomWindow(picZoom, picGraph, fGraphZoomXmax, fGraphZoomYmax)
            ' The whole ring is redrawn with the ranges of the current level.
            For Each k As Integer In SavedIndices()
                PaintPoint(picZoom, k, wAktZoomLevel)
            Next
            picZoom.Invalidate()
            bPicZoom = True
            bPicZoomActive = True
            picScalaX.Refresh()
            picScalaY.Refresh()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#End Region

#Region "Recorder"

    ''' <summary>Saves the stored samples of the window as a recorder file (sFileDlg(13)).</summary>
    Public Sub SaveCurrentData()
        ' fMTimer and the live values are overwritten by the replay and put back in the Finally
        ' block, even after an error.
        Dim fMTimerSave As Double = fMTimer
        Dim fValues(wMaxGraph - 1) As Double
        Try
            ' Nothing stored, nothing to save.
            If lAktSavePos = -1 Then Exit Sub
            For i As Integer = 0 To wMaxGraph - 1
                fValues(i) = sGraph(i).fValue
            Next
            bRecorderTimerInit = True
            fMTimer = 0
            ' fMTimer is rebuilt from the stored intervals, each at least 1 ms; X values 0, 50, 48
            ' give 1, 51, 99.
            For Each k As Integer In SavedIndices()
                fMTimer += Math.Max(1, sSavePos(k).X)
                For i As Integer = 0 To wMaxGraph - 1
                    sGraph(i).fValue = sSavePos(k).Y(i)
                Next
                ' Each sample is written through RecorderSaveData from the values just put into
                ' sGraph.
                RecorderSaveData()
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

    ''' <summary>
    ''' Loads the recording chosen in the options (sRecorderX.wRecSelect of sFileDlg(13)): the
    ''' chosen curves to the rows their position names (row 1 the X parameter), the last samples
    ''' that fit into sSavePos, then draws them.
    ''' </summary>
    Public Sub LoadRecorderData()
        ' Loading touches controls, so calls from other threads are passed to the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(AddressOf LoadRecorderData))
            Exit Sub
        End If
        Dim fTimes As List(Of Double) = Nothing
        Dim fValues As List(Of Double()) = Nothing
        Dim sFileName As String = sFileDlg(13).sPath & sFileDlg(13).sFileName
        Try
            ' wRecSelect is 1-based; a choice outside sInfo loads nothing.
            If sRecorderX.wRecSelect < 1 OrElse sRecorderX.sInfo Is Nothing OrElse sRecorderX.wRecSelect > UBound(sRecorderX.sInfo) Then Exit Sub
            Dim sInfo As RecorderInfoStruct = sRecorderX.sInfo(sRecorderX.wRecSelect)
            ' Recordings whose info is not read yet are read first; sInfo is then taken again so
            ' it holds the read data.
            If sInfo.lRecNumber Is Nothing Then
                ReadRecorderFileInfo(sFileName, sRecorderX)
                sInfo = sRecorderX.sInfo(sRecorderX.wRecSelect)
            End If
            ReadRecorderData(sFileName, sInfo, fTimes, fValues)
            ' A running graph is stopped so live samples do not mix with loaded ones.
            If bGrafikStart Then StartStop()
            PicZoomOff()
            ' wColumn maps each curve row to its recorder column, -1 for none.
            Dim wColumn(wMaxGraph - 1) As Integer
            For i As Integer = 0 To wMaxGraph - 1
                wColumn(i) = -1
                ' Every curve is emptied first, so rows the recording does not name stay empty.
                sGraph(i).lNumber = 0
                FlxParams.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, FlxParams.GetCellRange(i + 1, 1, i + 1, FlxParams.Cols.Count - 1))
            Next
            For k As Integer = 0 To sInfo.wRecNumberCount - 1
                If Not sInfo.bCurveSelect(k) Then Continue For
                Dim wRow As Integer = sInfo.wCurvePosition(k)
                ' Positions outside the curve rows are skipped.
                If wRow < 0 Or wRow >= wMaxGraph Then Continue For
                wColumn(wRow) = k
                With sGraph(wRow)
                    .lNumber = sInfo.lRecNumber(k)
                    .lParIndex = GetParamIndexOfNumber(.lNumber)
                    .fParMin = sRecorderX.fParMin(k)
                    .fParMax = sRecorderX.fParMax(k)
                    .sFormat = sRecorderX.sFormat(k)
                    .bHexValue = False
                    .fGraphMin = .fParMin
                    ' Same range rule as SetGraphParam: equal limits 5 and 5 become 5 to 6.
                    .fGraphMax = If(.fParMax > .fParMin, .fParMax, .fParMin + 1)
                    .bCurveBlank = False
                End With
                FlxParams(wRow + 1, eColNameGraphParams.Number) = sInfo.lRecNumber(k)
                FlxParams(wRow + 1, eColNameGraphParams.Name) = sInfo.sRecName(k)
                FlxParams(wRow + 1, eColNameGraphParams.Min) = GetRecorderParamFormat(wRow, sGraph(wRow).fGraphMin)
                FlxParams(wRow + 1, eColNameGraphParams.Max) = GetRecorderParamFormat(wRow, sGraph(wRow).fGraphMax)
                ' The unit is shown only when the number exists in the current parameter list.
                If sGraph(wRow).lParIndex > 0 Then FlxParams(wRow + 1, eColNameGraphParams.Unit) = sParams(sGraph(wRow).lParIndex).sUnit
            Next
            fXScaleMin = sGraph(0).fGraphMin
            fXScaleMax = sGraph(0).fGraphMax
            lAktSavePos = -1
            bSavePosOverflow = False
            ' 21 entries are cleared, 0 to 20.
            For i As Integer = 0 To 20
                lSavePosStart(i) = 0
            Next
            ' Only the newest samples that fit are kept: 1500 samples with UBound 999 load 500 to
            ' 1499 into entries 0 to 999, so no wrap occurs.
            Dim lFirst As Integer = Math.Max(0, fTimes.Count - UBound(sSavePos) - 1)
            For r As Integer = lFirst To fTimes.Count - 1
                lAktSavePos += 1
                With sSavePos(lAktSavePos)
                    ' The first loaded sample gets X 0 and starts as a point; others take the time
                    ' step scaled by 1000, at least 1, so 0.25 then 0.30 give 50.
                    .X = If(r = lFirst, 0, Math.Max(1, (fTimes(r) - fTimes(r - 1)) * 1000))
                    For i As Integer = 0 To wMaxGraph - 1
                        ' Columns missing from a row leave that Y entry as it was.
                        If wColumn(i) >= 0 AndAlso wColumn(i) < fValues(r).Length Then .Y(i) = fValues(r)(wColumn(i))
                    Next
                End With
            Next
            ' bRecorderDataShow keeps GraphTask and CheckParamSets from reading live data over the
            ' loaded samples.
            bRecorderDataShow = True
            bGraphParamInit = True
            GetGrid()
            picScalaX.Refresh()
            picScalaY.Refresh()
            PaintSavedGrafik()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#End Region

End Class
