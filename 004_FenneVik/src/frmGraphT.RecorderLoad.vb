Partial Friend Class frmGraphT

    ''' <summary>sFileDlg slots of the recorder files (eRecT: the trend window's recorder file).</summary>
    Private Enum eFiles As Short
        eRecT = 3
    End Enum

    ''' <summary>The first record of the recording that sSavePos holds (recorder view).</summary>
    Dim lRecLoadFirst As Integer
    ''' <summary>A replay (LoadRecorderDataAnimation): its last sample (-1: none runs), its start (tick count) and the recording's time then (s).</summary>
    Dim lAnimationLast As Integer = -1
    Dim lAnimationTick As Integer
    Dim fAnimationStart As Double

    ''' <summary>
    ''' Loads the recording chosen in the options (sRecorderT.wRecSelect of sFileDlg(3)) into the
    ''' window: the chosen curves with their ranges, the samples into sSavePos (at most
    ''' lMaxSavePoints + 1 from lRecLoadFirst on), then shows the last time base.
    ''' </summary>
    Public Sub LoadRecorderData()
        If Me.InvokeRequired Then
            Me.Invoke(New Action(AddressOf LoadRecorderData))
            Exit Sub
        End If
        Dim fTimes As List(Of Double) = Nothing
        Dim fValues As List(Of Double()) = Nothing
        Dim sFileName As String = sFileDlg(eFiles.eRecT).sPath & sFileDlg(eFiles.eRecT).sFileName
        Try
            If sRecorderT.wRecSelect < 1 OrElse sRecorderT.sInfo Is Nothing OrElse sRecorderT.wRecSelect > UBound(sRecorderT.sInfo) Then Exit Sub
            Dim sInfo As RecorderInfoStruct = sRecorderT.sInfo(sRecorderT.wRecSelect)
            If sInfo.lRecNumber Is Nothing Then
                ' The options only counted the recordings: read them now.
                ReadRecorderFileInfo(sFileName, sRecorderT)
                sInfo = sRecorderT.sInfo(sRecorderT.wRecSelect)
            End If
            ReadRecorderData(sFileName, sInfo, fTimes, fValues)
            If bGrafikStart Then StartStop()
            PicZoomOff()

            ' The chosen curves go to the rows their position names.
            For i As Integer = 0 To wMaxGraph - 1
                sGraph(i).lNumber = 0
                FlxParams.Clear(C1.Win.C1FlexGrid.ClearFlags.Content, FlxParams.GetCellRange(i + 1, 0, i + 1, FlxParams.Cols.Count - 1))
            Next
            Dim wColumn(wMaxGraph - 1) As Integer
            For i As Integer = 0 To wMaxGraph - 1
                wColumn(i) = -1
            Next
            For k As Integer = 0 To sInfo.wRecNumberCount - 1
                If Not sInfo.bCurveSelect(k) Then Continue For
                Dim wRow As Integer = sInfo.wCurvePosition(k)
                If wRow < 0 Or wRow >= wMaxGraph Then Continue For
                wColumn(wRow) = k
                With sGraph(wRow)
                    .lNumber = sInfo.lRecNumber(k)
                    .lParIndex = GetParamIndexOfNumber(.lNumber)
                    .fParMin = sRecorderT.fParMin(k)
                    .fParMax = sRecorderT.fParMax(k)
                    .sFormat = sRecorderT.sFormat(k)
                    .bHexValue = False
                    .fGraphMin = .fParMin
                    .fGraphMax = If(.fParMax > .fParMin, .fParMax, .fParMin + 1)
                    .bCurveBlank = False
                End With
                FlxParams(wRow + 1, eFlxGrid1.eNumber) = sInfo.lRecNumber(k)
                FlxParams(wRow + 1, eFlxGrid1.eName) = sInfo.sRecName(k)
                FlxParams(wRow + 1, eFlxGrid1.eMin) = GetRecorderParamFormat(wRow, sGraph(wRow).fGraphMin)
                FlxParams(wRow + 1, eFlxGrid1.eMax) = GetRecorderParamFormat(wRow, sGraph(wRow).fGraphMax)
                If sGraph(wRow).lParIndex > 0 Then FlxParams(wRow + 1, eFlxGrid1.eUnit) = sParams(sGraph(wRow).lParIndex).sUnit
            Next

            ClearMemoryBuffer()
            For i As Integer = 0 To 20
                lSavePosStart(i) = 0
            Next
            If lRecLoadFirst >= fTimes.Count Then lRecLoadFirst = Math.Max(0, fTimes.Count - sGraphOptionsT.lMaxSavePoints - 1)
            Dim lLast As Integer = Math.Min(fTimes.Count - 1, lRecLoadFirst + sGraphOptionsT.lMaxSavePoints)
            fGraphTime = 0
            For r As Integer = lRecLoadFirst To lLast
                lAktSavePos += 1
                With sSavePos(lAktSavePos)
                    .X = If(r = lRecLoadFirst, 0, (fTimes(r) - fTimes(r - 1)) * 1000)
                    .XTime = sInfo.sRecTime.AddSeconds(fTimes(r)).ToString("HH:mm:ss.fff")
                    .EventIndex = -1
                    For i As Integer = 0 To wMaxGraph - 1
                        If wColumn(i) >= 0 AndAlso wColumn(i) < fValues(r).Length Then .Y(i) = fValues(r)(wColumn(i))
                    Next
                End With
                fSaveTime += sSavePos(lAktSavePos).X
                fGraphTime = fTimes(r)
            Next
            bRecorderDataShow = True
            bGraphParamInit = True
            FlxParams.DropMode = C1.Win.C1FlexGrid.DropModeEnum.None
            ShowRecorderWindow()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Shows the stored recording from its start, with the scroll bar over all its time bases.</summary>
    Private Sub ShowRecorderWindow()
        Dim lMax As Integer
        fPaintTimeOffset = Int(Math.Max(0, fGraphTime - fSaveTime / 1000) / wTimeBase) * wTimeBase
        fDeltaScroll = 0
        If fGridDelta > 0 AndAlso fGraphTime - fPaintTimeOffset > wTimeBase Then
            ' The scroll bar runs backwards from the last time base (as after a stop).
            lMax = Int((fGraphTime - fPaintTimeOffset) / wTimeBase) * wTimeBase / fGridDelta
            fPaintTimeOffset += Int((fGraphTime - fPaintTimeOffset) / wTimeBase) * wTimeBase
            HScrollGraph.Enabled = True
            HScrollGraph.Visible = True
            picHScrollGraph.Visible = True
            HScrollGraph.Maximum = lMax
            HScrollGraph.LargeChange = Math.Max(1, Int(wTimeBase / fGridDelta + 0.5) / 2)
            HScrollGraph.Maximum = lMax + HScrollGraph.LargeChange - 1
            HScrollGraph.Value = 0
            fDeltaScroll = HScrollGraph.Maximum - (HScrollGraph.LargeChange - 1) - HScrollGraph.Value
        Else
            HScrollGraph.Visible = False
            picHScrollGraph.Visible = False
        End If
        fXStart = fPaintTimeOffset - fGridDelta * fDeltaScroll
        fXEnd = fXStart + wTimeBase
        picScalaX.Refresh()
        picScalaY.Refresh()
        PaintSavedGrafik()
    End Sub

    ''' <summary>The part of the recording before the one shown (half a buffer back).</summary>
    Private Sub ReloadRecorderDataPre()
        lRecLoadFirst = Math.Max(0, lRecLoadFirst - (sGraphOptionsT.lMaxSavePoints + 1) \ 2)
        LoadRecorderData()
    End Sub

    ''' <summary>The part of the recording after the one shown (half a buffer on).</summary>
    Private Sub ReloadRecorderDataPost()
        lRecLoadFirst += (sGraphOptionsT.lMaxSavePoints + 1) \ 2
        LoadRecorderData()
    End Sub

End Class
