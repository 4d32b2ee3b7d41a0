' Adds cursor, statistics and value-search logic to the database viewer form, plus menu and mouse
' handlers for display options, record switching and export. Both paths that compute data share
' the per-series sGraph array, indexed the same as the chart's series, and the per-record
' sRecordInfo array, indexed from 1. The bCombineRecordings flag decides whether series indices
' cover all records or only the current one. GetDataMinMax reads minimum, maximum and average from
' the SQLite connection sDB and writes them into the flxParams grid. FindDataValue queries the
' database for real series and scans chart points for virtual ones.
Imports LightningChartLib
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.SeriesXY
Imports System.Data.SQLite


Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

    'Records :

    ''' <summary>
    ''' Ermittelt bei 2D-Charts den Y-Wert einer Serie an der X-Ursprungskoordinate und speichert diesen als RelativeOrigin im entsprechenden Graph-Struct-Eintrag
    ''' Bei XY Charts wird der Datenpunkt gesucht, der der Mausposition am nächsten liegt
    ''' </summary>
    ''' <param name="lSeriesNo">Index der Serie</param>
    ''' <remarks></remarks>
    Private Sub GetRelativeCursorValue(ByVal lSeriesNo As Integer)
        Dim oSolveResult As LineSeriesValueSolveResult
        Dim lFreeFormSerie As SeriesXY.FreeformPointLineSeries
        Dim bValueFound As Boolean
        Dim fDX As Double
        Dim fNearestXVal As Double
        Dim fNearestYValue As Double
        Dim fYValue As Double
        Dim fActDY As Double
        Dim fActDX As Double
        Dim fPointDistance As Double
        Dim fMinPointDistance As Double
        Dim lNearestDataIndex As Integer
        Dim fAbsAbweichung As Double

        ' In time mode the Y value at the cursor X is interpolated. If the solver reports a
        ' vertical span at that X, the midpoint is stored; for example YMin 10 and YMax 14 give
        ' 12. A failed solve leaves the previous relative origin in place.
        If bXYChartMode = False Then
            'Zeitverlaufdiagramm für sichtbaren Bereich:
            oSolveResult = lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).SolveYValueAtXValue(fRelativeXOrigin)
            If oSolveResult.SolveStatus = LineSeriesSolveStatus.OK Then
                sGraph(lSeriesNo).fRelativeOrigin = (oSolveResult.YMax + oSolveResult.YMin) / 2
            End If
        Else 'bXYChartMode = True
            'Bei XY-Chart den Datenpunkt suchen, der am nächsten bei der Mausposition liegt
            If lSeriesNo <> lXAxisIndex Then
                lFreeFormSerie = lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesNo)
                bValueFound = False
                'Alte Datenfiles mit doppeltem Messwert:
                'Die alte Funktion SolveYValuesAtXValue lieferte beim folgenden Datensatz als erstes (und bei der Abweichung Null somit auch einziges) Ergebnis
                'pt.X=382499.76, pt.Y=276.597 statt 274.953
                '382499.75,2007.375
                '382499.76,2009.024
                '382499.75,2009.800
                '382499.76,2050.443
                '382499.75,2007.356
                '382499.77,2009.005
                '382499.76,2009.826
                'Die neue Funktion liefert mehrere Ergebnisse, von denen dann eines explizit auszuwählen ist.
                Dim oSolveResults As IList(Of LineSeriesValueSolveResult) = lFreeFormSerie.SolveYValuesAtXValue(fRelativeXOrigin)
                If oSolveResults.Count > 0 Then
                    ' The loop only runs if the mouse Y coordinate can be converted on this
                    ' series' Y axis. If the conversion fails, nothing changes, not even the
                    ' marker's visibility.
                    If lnChartMain.ViewXY.YAxes(lSeriesNo).CoordToValue(CSng(fRelativeYOriginMousePos), fYValue, True) Then
                        For Each point As LineSeriesValueSolveResult In oSolveResults
                            'Index für nächsten Punkt bestimmen:
                            If point.SolveStatus = LineSeriesSolveStatus.OK Then
                                lNearestDataIndex = point.NearestDataPointIndex
                                fNearestXVal = lFreeFormSerie.Points(lNearestDataIndex).X
                                fNearestYValue = lFreeFormSerie.Points(lNearestDataIndex).Y

                                ' Both the candidate point and the mouse position are compared in
                                ' screen coordinates, so the X and Y distances weigh the same
                                ' whatever the axis scales are.
                                fActDY = lnChartMain.ViewXY.YAxes.Item(lSeriesNo).ValueToCoord(fNearestYValue, True)
                                fActDX = lnChartMain.ViewXY.XAxes.Item(0).ValueToCoord(fNearestXVal, True)

                                ' This is the pixel distance between the mouse (the X origin
                                ' converted to a coordinate, with the raw mouse Y) and the
                                ' candidate point. For example, offsets of 3 px and 4 px give 5
                                ' px.
                                fPointDistance = Math.Sqrt((lnChartMain.ViewXY.XAxes.Item(0).ValueToCoord(fRelativeXOrigin, True) - fActDX) ^ 2 + (fRelativeYOriginMousePos - fActDY) ^ 2)

                                'Nächsten Punkt bestimmen:
                                If bValueFound = False OrElse fPointDistance < fMinPointDistance Then
                                    bValueFound = True
                                    fMinPointDistance = fPointDistance
                                    ' Here fDX receives the Y value of the nearest point and
                                    ' fAbsAbweichung its X value. These two are used below as the
                                    ' marker's coordinates.
                                    fDX = fNearestYValue
                                    fAbsAbweichung = fNearestXVal
                                End If
                            End If
                        Next

                        ' No OK result means there is no point to mark, so the cursor cross of
                        ' this series is hidden instead of being left at an old position.
                        If bValueFound = False Then
                            lnChartMain.ViewXY.FreeformPointLineSeries.Item(lSeriesNo).SeriesEventMarkers.Item(SeriesEventMarkerIndex.CursorCross).Visible = False
                        Else
                            'Relative Origin X-Wert exakt für x-Mousekordinate:
                            sGraph(lSeriesNo).fRelativeOrigin = fDX
                            lFreeFormSerie.SeriesEventMarkers(SeriesEventMarkerIndex.CursorCross).XValue = fAbsAbweichung
                            lFreeFormSerie.SeriesEventMarkers(SeriesEventMarkerIndex.CursorCross).YValue = fDX
                            lFreeFormSerie.SeriesEventMarkers.Item(SeriesEventMarkerIndex.CursorCross).Visible = True
                        End If
                    End If
                End If
                lFreeFormSerie = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' Toggles whether parameter names use their curve colour. SetCurveColors then applies the new
    ''' setting at once.
    ''' </summary>
    Private Sub mnuColoredParameterNames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuColoredParameterNames.Click
        If bParamColorIsCurveColor = True Then
            bParamColorIsCurveColor = False
        Else
            bParamColorIsCurveColor = True
        End If
        SetCurveColors()
    End Sub

    ''' <summary>
    ''' Builds the window caption from language text 2083 and the open file name. The path is
    ''' shortened so that label plus path fit in the form width minus 175 px.
    ''' </summary>
    Private Sub SetCaption()
        Dim sNewCaption As String

        If sRecorderFileName <> "" Then
            Dim hGraph As Graphics = Me.CreateGraphics
            Dim sLabel As String = Definitionen.sLanguage(2083) & ": "
            Dim sFilename As String = sRecorderFileName
            ' For example, with a form width of 800 the text may take up to 625 px. The path then
            ' gets 625 px minus the width of the label.
            If (TextWidth(sLabel & sFilename, hGraph, Font)) > (Width - 175) Then
                sFilename = Files.PathShorten(sFilename, (Width - 175) - (TextWidth(sLabel, hGraph, Font)))
            End If
            hGraph.Dispose()
            sNewCaption = sLabel & sFilename
        Else
            sNewCaption = Definitionen.sLanguage(2083)
        End If

        ' The caption is assigned only when it actually changes, which avoids repeated title
        ' updates when this is called often.
        If Me.Text <> sNewCaption Then
            Me.Text = sNewCaption
        End If
    End Sub

    ''' <summary>
    ''' Switches all freeform series between markers only and lines only; the two are always set to
    ''' opposite states.
    ''' </summary>
    Private Sub mnuPointsOrLines_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPointsOrLines.Click
        bPointsOrLines = Not bPointsOrLines

        ' BeginUpdate and EndUpdate bracket the loop so the chart redraws once, not once per
        ' series.
        lnChartMain.BeginUpdate()
        For Each serie As FreeformPointLineSeries In lnChartMain.ViewXY.FreeformPointLineSeries
            serie.PointsVisible = bPointsOrLines
            serie.LineVisible = Not bPointsOrLines
        Next
        lnChartMain.EndUpdate()
    End Sub

    ''' <summary>
    ''' Ctrl plus the mouse wheel steps through records 1 to lRecordCount and wraps around at both
    ''' ends. Scrolling up (positive delta) goes back: from record 1 it jumps to lRecordCount.
    ''' Scrolling down from the last record returns to 1.
    ''' </summary>
    Private Sub flxInfo_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flxInfo.MouseWheel
        Dim lNewRecordIndex As Integer

        ' Without an open database there are no records to step through.
        If Not sDB Is Nothing Then
            If My.Computer.Keyboard.CtrlKeyDown Then
                If e.Delta <> 0 Then
                    If e.Delta > 0 Then
                        If lRecordIndex = 1 Then
                            lNewRecordIndex = lRecordCount
                        Else
                            lNewRecordIndex = lRecordIndex - 1
                        End If
                    Else
                        If lRecordIndex = lRecordCount Then
                            lNewRecordIndex = 1
                        Else
                            lNewRecordIndex = lRecordIndex + 1
                        End If
                    End If
                    ' Only the up-down control is changed here; the new record index is applied
                    ' through that control.
                    udSelectCurve.Value = lNewRecordIndex
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the event marker at the given index on the first lParamsCount freeform series.
    ''' </summary>
    Private Sub SetCursorCrossInvisible(ByVal lEventMarkerIndex As Integer)
        Dim i As Integer

        For i = 0 To lParamsCount - 1
            lnChartMain.ViewXY.FreeformPointLineSeries.Item(i).SeriesEventMarkers(lEventMarkerIndex).Visible = False
        Next
    End Sub

    ''' <summary>
    ''' Decides which records get statistics. In combined mode these are all records flagged for
    ''' grouping; otherwise only the current record. Record indices start at 1.
    ''' </summary>
    Private Sub GetDataMinMax()
        Dim lFirstRec As Integer
        Dim lLastRec As Integer
        Dim lRecIndex As Integer

        If bCombineRecordings = True Then
            lFirstRec = 1
            lLastRec = lRecordCount
        Else
            lFirstRec = lRecordIndex
            lLastRec = lRecordIndex
        End If

        For lRecIndex = lFirstRec To lLastRec
            If bCombineRecordings = False OrElse sRecordInfo(lRecIndex).bUseForGrouping = True Then
                GetDataMinMax(lRecIndex)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Computes MIN, MAX and AVG with one SQL query per record, covering every visible, non-virtual
    ''' series of the record that has no statistics yet. The results are written into sGraph and the
    ''' parameter grid.
    ''' </summary>
    Private Sub GetDataMinMax(ByVal lRecIndex As Integer)
        Dim lResultIndex As Integer
        Dim sColumnName As String
        Dim tbDB As DataTable = New DataTable
        Dim lRow As Integer
        Dim hPreviousCursor As Cursor
        Dim i As Integer
        Dim sMinMaxAvgString As String
        Dim lParamsIndexStart As Integer
        Dim lParamsIndexEnd As Integer

        hPreviousCursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Using hSQLCommand As SQLiteCommand = sDB.CreateCommand

            ' In combined mode the series of all records share one index space, so this record's
            ' series begin at lParamsStart. For example, start 12 and count 5 give indices 12 to
            ' 16. Otherwise the record's series start at 0.
            If bCombineRecordings Then
                lParamsIndexStart = sRecordInfo(lRecIndex).lParamsStart
                lParamsIndexEnd = sRecordInfo(lRecIndex).lParamsStart + sRecordInfo(lRecIndex).lParamsCount - 1
            Else
                'Aktueller Parameterbereich (Messdatei),
                lParamsIndexStart = 0
                lParamsIndexEnd = sRecordInfo(lRecIndex).lParamsCount - 1
            End If

            sMinMaxAvgString = ""

            For lResultIndex = lParamsIndexStart To lParamsIndexEnd
                ' Each qualifying series adds three aggregate columns. The read loop below must
                ' apply the same filter in the same order so that its column counter stays
                ' aligned.
                If sGraph(lResultIndex).bIsVirtualSeries = False AndAlso sGraph(lResultIndex).bVisible = True AndAlso sGraph(lResultIndex).bDataMinMaxDetermined = False Then
                    sColumnName = "Parameter" & sGraph(lResultIndex).lID.ToString()
                    If sMinMaxAvgString <> "" Then
                        sMinMaxAvgString = sMinMaxAvgString & ","
                    End If
                    sMinMaxAvgString = sMinMaxAvgString & " MIN(" & sColumnName & "), MAX(" & sColumnName & "), AVG(" & sColumnName & ")"
                End If

            Next

            If sMinMaxAvgString <> "" Then
                'SQL erstellen:
                Using hDataAdapter As SQLiteDataAdapter = New SQLiteDataAdapter()

                    ' The record's sIDRangeString is appended directly after the column list, so
                    ' it must provide everything that follows the SELECT columns.
                    hSQLCommand.CommandText = "SELECT " & sMinMaxAvgString & sRecordInfo(lRecIndex).sIDRangeString
                    hDataAdapter.SelectCommand = hSQLCommand

                    hDataAdapter.Fill(tbDB)
                End Using

                ' The result is a single row of triplets. With two qualifying series, the second
                ' series reads columns 3, 4 and 5.
                i = 0
                For lResultIndex = lParamsIndexStart To lParamsIndexEnd
                    With sGraph(lResultIndex)
                        If .bVisible = True AndAlso .bDataMinMaxDetermined = False Then
                            If .bIsVirtualSeries = False Then
                                'Alle Parameterwerte des aktuellen Tagesfiles:
                                If IsDBNull(tbDB.Rows(0)(i)) = False Then
                                    .bDataMinMaxDetermined = True
                                    .fDataMin = CDbl(tbDB.Rows(0)(i))
                                    i = i + 1
                                    .fDataMax = CDbl(tbDB.Rows(0)(i))
                                    i = i + 1
                                    .fDataAvg = CDbl(tbDB.Rows(0)(i))
                                    i = i + 1
                                Else
                                    .fDataMin = Double.NaN
                                    .fDataMax = Double.NaN
                                    .fDataAvg = Double.NaN
                                    i = i + 3
                                End If

                                ' The grid row is found by its Index column value, starting at
                                ' lRowOffset. The formatted values go into that row.
                                lRow = flxParams.FindRow(lResultIndex.ToString, lRowOffset, flxParams.Cols("Index").Index, False, True, False)
                                flxParams.Item(lRow, "DataMin") = GetGraphFormat(lResultIndex, .fDataMin)
                                flxParams.Item(lRow, "DataMax") = GetGraphFormat(lResultIndex, .fDataMax)
                                flxParams.Item(lRow, "DataAvg") = GetGraphFormat(lResultIndex, .fDataAvg)

                            Else
                            End If
                        End If
                    End With
                Next
            End If

        End Using

        ' The previous cursor is restored only on this normal exit path.
        Cursor.Current = hPreviousCursor

    End Sub

    ''' <summary>
    ''' Holt einen Wertebereich von in der Grafik angezeigten Daten der Grafikdarstellung 
    ''' (normalerweise X-Achse = Zeit) eines Records. In diesem Fall wird das Feld ID geholt.
    ''' Beim X-Y Diagramm kann aber auch jeder beliebige, als Spalte in der Datenbank existierender, 
    ''' Parameter geholt werden.
    ''' </summary>
    ''' <param name="lSeriesNo">Kurvenindex</param>
    ''' <param name="fValue">Gesuchter Wertebereich</param>
    ''' <returns>Ergebnisliste</returns>
    ''' <remarks>Mit der Listenlänge als Anzahl der Intervalle, wo der gesuchte Wert exakt vorhanden ist.</remarks>
    Private Function FindDataValue(ByVal lSeriesNo As Integer, ByVal fValue As Double) As List(Of sIDRangeStruct)
        ' Returns every run of consecutive samples inside the visible time window where the series
        ' holds exactly fValue. Each run carries its start and end time stamp and real date.
        Dim lValidIndexRangeValues As sIDRangeStruct
        Dim lTmpVal As sIDRangeStruct

        Dim lValueList As List(Of sIDRangeStruct) = New List(Of sIDRangeStruct)
        Dim fTimeStampOffset As Double

        If sGraph(lSeriesNo).bIsVirtualSeries = False Then
            'Werte aus Datenbank nur suchen, wenn es keine virtuelle Kurve ist.

            If bCombineRecordings = True Then
                ' In combined mode this record's time-base shift is added to every time stamp read
                ' below, so the results line up with the shared time axis.
                fTimeStampOffset = sRecordInfo(sGraph(lSeriesNo).lRecIndex).fTimeBaseShiftOffset
            Else
                fTimeStampOffset = 0
            End If

            Using hSQLCommand As SQLiteCommand = sDB.CreateCommand

                Dim sTable As String = String.Format("{0}{1}", Definitionen.DatabaseTable.RecordData, sRecordInfo(sGraph(lSeriesNo).lRecIndex).lID.ToString())

                'Erst passende ID Range holen:
                GetIDRange(sGraph(lSeriesNo).lRecIndex, sTable, fDisplayStart / fTimeBaseFactor, (fDisplayStart + fTimeBase) / fTimeBaseFactor, lValidIndexRangeValues.lStartID, lValidIndexRangeValues.lEndID)

                lTmpVal = lValidIndexRangeValues

                ' The @Value parameter is added once and stays bound while CommandText changes in
                ' the loop.
                hSQLCommand.Parameters.AddWithValue("@Value", fValue)

                ' Each pass finds the next matching ID after the current start and then the first
                ' non-matching ID after it; the run ends one ID before that. For example, in
                ' window 100 to 110 with matches at 103 to 105 and at 108, the runs are 103 to 105
                ' and 108 to 108. The third search finds nothing and ends the loop.
                Do
                    hSQLCommand.CommandText = "SELECT ID FROM " & sTable & " WHERE (ID BETWEEN " & lTmpVal.lStartID.ToString() & " AND " & lValidIndexRangeValues.lEndID.ToString() & ")" & _
                                              " AND (Parameter" & sGraph(lSeriesNo).lID.ToString & " = @Value) LIMIT 1"
                    ' When no row matches, ExecuteScalar yields Nothing, which becomes 0 here. A
                    ' start of 0 is therefore the stop signal checked at the end of the loop.
                    lTmpVal.lStartID = hSQLCommand.ExecuteScalar()

                    If lTmpVal.lStartID <> 0 Then
                        hSQLCommand.CommandText = "SELECT ID FROM " & sTable & " WHERE (ID BETWEEN " & lTmpVal.lStartID.ToString() & " AND " & lValidIndexRangeValues.lEndID.ToString() & ")" & _
                                                  " AND (Parameter" & sGraph(lSeriesNo).lID.ToString & " != @Value) LIMIT 1"
                        lTmpVal.lEndID = hSQLCommand.ExecuteScalar()

                        ' If no differing value is found, the run lasts to the end of the window.
                        ' This also ends the loop through the until condition.
                        If lTmpVal.lEndID = 0 Then
                            lTmpVal.lEndID = lValidIndexRangeValues.lEndID
                        Else
                            'Einen Wert zurücknehmen:
                            lTmpVal.lEndID -= 1
                        End If

                        'Bereich gefunden:
                        hSQLCommand.CommandText = "SELECT TimeStamp,RealDate FROM " & sTable & " WHERE ID = " & lTmpVal.lStartID.ToString()
                        Using reader As SQLiteDataReader = hSQLCommand.ExecuteReader()
                            reader.Read()
                            lTmpVal.fStartTimeStamp = reader.GetValue(0) + fTimeStampOffset
                            lTmpVal.fStartRealDate = reader.GetValue(1)
                            reader.Close()
                        End Using

                        ' A run of a single sample reuses the start time, so no second query is
                        ' needed.
                        If lTmpVal.lEndID = lTmpVal.lStartID Then
                            lTmpVal.fEndTimeStamp = lTmpVal.fStartTimeStamp
                            lTmpVal.fEndRealDate = lTmpVal.fStartRealDate
                        Else
                            hSQLCommand.CommandText = "SELECT TimeStamp,RealDate FROM " & sTable & " WHERE ID = " & lTmpVal.lEndID.ToString()
                            Using reader As SQLiteDataReader = hSQLCommand.ExecuteReader()
                                reader.Read()
                                lTmpVal.fEndTimeStamp = reader.GetValue(0) + fTimeStampOffset
                                lTmpVal.fEndRealDate = reader.GetValue(1)
                                reader.Read()
                                reader.Close()
                            End Using
                        End If
                        lValueList.Add(lTmpVal)

                        ' The next search starts right after this run.
                        lTmpVal.lStartID = lTmpVal.lEndID + 1
                    End If

                Loop Until (lTmpVal.lEndID = lValidIndexRangeValues.lEndID) Or (lTmpVal.lStartID = 0)

                Return lValueList
            End Using
        Else
            ' Virtual series have no database columns, so their plotted points are scanned
            ' instead. X values are seconds, and dividing by 86400 gives the real date in days.
            Dim i As Integer
            Dim bOpenLimit As Boolean
            Dim tmpValue As sIDRangeStruct

            bOpenLimit = True

            For i = 0 To lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).PointCount - 1

                If bOpenLimit = True Then
                    If lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).Points(i).Y = fValue Then
                        tmpValue.fStartRealDate = lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).Points(i).X / 86400
                        tmpValue.fStartTimeStamp = lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).Points(i).X
                        bOpenLimit = False
                    End If
                Else
                    ' The first point that differs closes the run at the previous point. For
                    ' example, Y values 1, 5, 5, 2, 5 searched for 5 close the first run at index
                    ' 2.
                    If lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).Points(i).Y <> fValue Then
                        tmpValue.fEndRealDate = lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).Points(i - 1).X / 86400
                        tmpValue.fEndTimeStamp = lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).Points(i - 1).X
                        lValueList.Add(tmpValue)
                        bOpenLimit = True
                    End If
                End If
            Next

            ' A run still open after the last point is closed at that last point. In the example
            ' above this gives the run at index 4.
            If bOpenLimit = False Then
                i = lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).PointCount - 1
                tmpValue.fEndRealDate = lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).Points(i).X / 86400
                tmpValue.fEndTimeStamp = lnChartMain.ViewXY.PointLineSeries.Item(lSeriesNo).Points(i).X
                lValueList.Add(tmpValue)
            End If

            Return lValueList
        End If

    End Function

    ''' <summary>
    ''' The export handlers pass the sampling interval in milliseconds to ExportData: 5000 here.
    ''' </summary>
    Private Sub mnuExportInterval5s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportInterval5s.Click
        ExportData(5000)
    End Sub

    ''' <summary>
    ''' An interval of 0 is passed for the full-resolution export.
    ''' </summary>
    Private Sub mnuExportFullResolution_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportFullResolution.Click
        ExportData(0)
    End Sub

    ''' <summary>
    ''' 100 ms interval.
    ''' </summary>
    Private Sub mnuExportInterval100Ms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportInterval100Ms.Click
        ExportData(100)
    End Sub

    ''' <summary>
    ''' 1000 ms, that is one second.
    ''' </summary>
    Private Sub mnuExportInterval1S_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportInterval1S.Click
        ExportData(1000)
    End Sub

    ''' <summary>
    ''' Written as 10 * 1000, that is ten seconds in milliseconds.
    ''' </summary>
    Private Sub mnuExportInterval10s_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportInterval10s.Click
        ExportData(10 * 1000)
    End Sub

End Class
