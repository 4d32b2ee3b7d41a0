Imports C1.Win.C1FlexGrid

Partial Friend Class frmRecorder

    ''' <summary>
    ''' One pass of the recorders (from frmMain's main loop, at start and when going offline):
    ''' pending start/stop requests, then online every running recorder whose scan time has passed
    ''' reads its set and writes one sample; offline the running recorders stop. Close closes.
    ''' </summary>
    Public Sub MainLoop()
        Dim i As Short
        Dim j As Short
        Try
            If bGraphEnd Then
                bGraphEnd = False
                Me.Close()
                Exit Sub
            End If
            For i = 0 To kMaxRecorders
                If bRecorderToggle(i) Then RecorderStartStop(i)
            Next i
            If Not bOnline Then
                SetGraphOffline()
                Exit Sub
            End If
            SetRecOn()
            For i = 0 To kMaxRecorders
                If Not bRecorderOn(i) Then Continue For
                If Not RecorderOutputOpen(i) Then Continue For
                lAktMsTimer(i) = Environment.TickCount
                If lOldMsTimer(i) = 0 Then lOldMsTimer(i) = lAktMsTimer(i)
                lDeltaMsTimer(i) = lAktMsTimer(i) - lOldMsTimer(i)
                If lDeltaMsTimer(i) > 0 And lDeltaMsTimer(i) < lRecScanRate(i) Then Continue For
                If Not bSetInit(i) Then bSetInit(i) = MakeGraphSet(i)
                If Not bSetInit(i) Then Continue For
                If Not GetSet(wRecorderSet(i)) Then Continue For
                lOldMsTimer(i) = lAktMsTimer(i)
                fMTimer(i) = fMTimer(i) + lDeltaMsTimer(i)
                For j = 0 To kMaxRecGraph - 1
                    If sGraph(i).lNumber(j) <> 0 And sGraph(i).lParIndex(j) <> 0 Then
                        sGraph(i).fValue(j) = sParams(sGraph(i).lParIndex(j)).fValue
                    End If
                Next j
                RecorderSaveData(i)
            Next i
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the curves of recorder wIndex in the parameter table (unknown numbers are cleared),
    ''' takes over format and limits, shows the curves of the selected recorder in the grid and,
    ''' online, builds the recorder's set.
    ''' </summary>
    Private Sub CheckParamSets(ByVal wIndex As Short)
        Dim j As Short
        Dim lIndex As Integer

        If sGraph(wIndex).lNumber Is Nothing Then sGraph(wIndex).Initialize()
        wRecCount(wIndex) = 0
        For j = 0 To kMaxRecGraph - 1
            With sGraph(wIndex)
                lIndex = 0
                If .lNumber(j) <> 0 Then lIndex = GetParamIndexOfNumber(.lNumber(j))
                If lIndex = 0 Then .lNumber(j) = 0
                .lParIndex(j) = lIndex
                If lIndex <> 0 Then
                    .sFormat(j) = sParams(lIndex).sFormat
                    .bHexValue(j) = sParams(lIndex).bHexValue
                    .fParMin(j) = sParams(lIndex).fParMin
                    .fParMax(j) = sParams(lIndex).fParMax
                    If .fGraphMin(j) = .fGraphMax(j) Then
                        .fGraphMin(j) = .fParMin(j)
                        .fGraphMax(j) = .fParMax(j)
                    End If
                    wRecCount(wIndex) += 1S
                End If
            End With
            If wIndex = wRecTabIndex Then ShowGraphNumber(j)
        Next j
        If wIndex = wRecTabIndex Then lblNoOfCurves.Text = CStr(wRecCount(wIndex))
        bSetInit(wIndex) = False
        If bOnline And Not bRecorderOn(wIndex) Then bSetInit(wIndex) = MakeGraphSet(wIndex)
        CheckAllTxt()
    End Sub

    ''' <summary>Number and name of curve slot j of the selected recorder in its grid cells.</summary>
    Private Sub ShowGraphNumber(ByVal j As Short)
        Dim lRow As Integer = If(j <= 9, j + 1, j - 9)
        Dim lCol As Integer = If(j <= 9, 1, 4)
        With sGraph(wRecTabIndex)
            If .lNumber(j) <> 0 Then
                FlxGrd(lRow, lCol) = .lNumber(j)
                FlxGrd(lRow, lCol + 1) = sParams(.lParIndex(j)).sName
            Else
                FlxGrd(lRow, lCol) = Nothing
                FlxGrd(lRow, lCol + 1) = ""
            End If
        End With
    End Sub

    ''' <summary>
    ''' Puts lNewNumber (0 clears) as curve into slot lNewIndex of the selected recorder; a number
    ''' that does not exist goes on to the next existing one in bParamSearchDir. bInit rebuilds
    ''' the set now.
    ''' </summary>
    Private Sub NewGraphNumber(ByVal bInit As Boolean)
        Dim bSearchBack As Boolean
        Dim j As Short = CShort(lNewIndex)

        If j < 0 Or j >= kMaxRecGraph Or bRecorderOn(wRecTabIndex) Then Exit Sub
        If sGraph(wRecTabIndex).lNumber Is Nothing Then sGraph(wRecTabIndex).Initialize()
        If lNewNumber <> 0 And Not NumberExist(lNewNumber) Then
            lNewNumber = SearchNextNumber(lNewNumber, bParamSearchDir, bSearchBack, 0)
        End If
        With sGraph(wRecTabIndex)
            If .lNumber(j) <> lNewNumber Then
                .lNumber(j) = lNewNumber
                .fGraphMin(j) = 0
                .fGraphMax(j) = 0
                .lParIndex(j) = GetParamIndexOfNumber(lNewNumber)
            End If
        End With
        ShowGraphNumber(j)
        If bInit Then CheckParamSets(wRecTabIndex)
    End Sub

    ''' <summary>True when the start mark of recorder i has opened its file or database.</summary>
    Private Function RecorderOutputOpen(ByVal i As Short) As Boolean
        If GetFileExtension(sRecFile(i).sFileName) = ".recdb" Then Return sDB(i) IsNot Nothing
        Try
            FileAttr(wRecFileNumber(i))
            Return wRecFileNumber(i) <> 0
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>The sample values of recorder Index as a text line continues them (tab before each).</summary>
    Private Function RecorderValuesText(ByVal Index As Short) As String
        Dim sText As New System.Text.StringBuilder
        For j As Short = 0 To kMaxRecGraph - 1
            If sGraph(Index).lNumber(j) <> 0 Then sText.Append(vbTab & Format(sGraph(Index).fValue(j), "0.######"))
        Next j
        Return sText.ToString
    End Function

    ''' <summary>The sample values of recorder Index as 8-byte Doubles after the binary time.</summary>
    Private Sub RecorderPutValues(ByVal Index As Short)
        For j As Short = 0 To kMaxRecGraph - 1
            If sGraph(Index).lNumber(j) <> 0 Then FilePut(wRecFileNumber(Index), CDbl(sGraph(Index).fValue(j)))
        Next j
    End Sub

End Class
