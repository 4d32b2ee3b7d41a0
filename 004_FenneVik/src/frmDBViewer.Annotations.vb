' Manages the chart annotations of the viewer form. They are created from the context menu or
' loaded from per-record annotation tables in the SQLite database, and each one is mirrored on the
' main and range charts. AddAnnotation builds one AnnotationXY per call and stores an
' sAnnoInfoStruct in its Tag. A negative series number marks an axis annotation tied to a record,
' which also gets its own data cursor and is assigned to lGridAxisIndex so later loops can
' recognise it. The loops here start the main chart's annotations at index 1, leaving index 0
' untouched, and InitAnnotations must fill lnChartMain before lnChartRange. UpdateGroupSeries
' writes grouping flags and time offsets back to the RecordInfo table.
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Data.SQLite
Imports System.Drawing.Printing
Imports C1.Win.C1FlexGrid
Imports LightningChartLib.WinForms.Charting.EventMarkers
Imports LightningChartLib.WinForms.Charting.Axes
Imports System.Collections.Generic
Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Annotations

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region "Events"


    Private Sub mnuAddAnnotation_Click(sender As Object, e As EventArgs) Handles mnuAddAnnotation.Click

        'Find closest datapoint
        Dim fXValue As Double

        ' The annotation target X is the current position of the first line series cursor, not the
        ' mouse position.
        fXValue = lnChartMain.ViewXY.LineSeriesCursors(0).ValueAtXAxis

        ' Annotations are only added from the menu in time-based mode; in XY chart mode the click
        ' does nothing.
        If Not bXYChartMode Then

            ' Solves Y at the cursor X on the series under the mouse; if the solve fails, no
            ' annotation is added.
            Dim solveResult As LineSeriesValueSolveResult = lnChartMain.ViewXY.PointLineSeries(lMouseOverSeriesNo).SolveYValueAtXValue(fXValue)
            If solveResult.SolveStatus = LineSeriesSolveStatus.OK Then

                Dim fX, fFrameWidth As Double

                ' Places the label 200 px to the right of the target if that still fits inside the
                ' graph area, otherwise 200 px to the left. For example, with a frame width of 800
                ' and a target at 650, 850 does not fit, so the offset is -200.
                fFrameWidth = lnChartMain.Size.Width - lnChartMain.ViewXY.Margins.Left - lnChartMain.ViewXY.Margins.Right
                fX = lnChartMain.ViewXY.XAxes(0).ValueToCoordD(fXValue, True)
                If (fX + 200) < fFrameWidth Then
                    fX = 200
                Else
                    fX = -200
                End If

                ' The target Y is the midpoint of YMin and YMax. The same call is repeated on the
                ' range chart, where AddAnnotation rescales the offsets and size by that chart's
                ' scale factor.
                AddAnnotation(lnChartMain, lMouseOverSeriesNo, fXValue, (solveResult.YMax + solveResult.YMin) / 2, fX, -75, 50, 250)
                AddAnnotation(lnChartRange, lMouseOverSeriesNo, fXValue, (solveResult.YMax + solveResult.YMin) / 2, fX, -75, 50, 250)
                ' Flags the annotation set as modified so other code can persist it.
                bAnnotationChanged = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Tracks whether the mouse is over a main chart annotation; AddAnnotation wires this handler
    ''' only for lnChartMain.
    ''' </summary>
    Private Sub annoChartMain_MouseOverOn(sender As Object, e As MouseEventArgs)
        bMouseOverAnnotation = True
    End Sub

    Private Sub annoChartMain_MouseOverOff(sender As Object, e As MouseEventArgs)
        bMouseOverAnnotation = False
    End Sub

    ''' <summary>
    ''' Deletes the annotation whose index was recorded when the context menu opened.
    ''' </summary>
    Private Sub mnuDeleteAnnotation_Click(sender As Object, e As EventArgs) Handles mnuDeleteAnnotation.Click

        DeleteAnnotation(lAnnotationBeneathMenu)
    End Sub

#End Region

    ''' <summary>
    ''' Returns the first selected main chart annotation at index 1 or above, or -1 if none is
    ''' selected; index 0 is never reported.
    ''' </summary>
    Private Function GetSelectedAnnotation() As Integer

        For Index = 1 To lnChartMain.ViewXY.Annotations.Count - 1
            If lnChartMain.ViewXY.Annotations(Index).Selected Then
                Return Index
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Builds one annotation on the given chart. A series number of 0 or above creates a series
    ''' callout; a negative value is the negated record index and creates an axis annotation with
    ''' its own data cursor. Offsets and size are multiplied by the chart scale factor ct.
    ''' </summary>
    Private Sub AddAnnotation(ByRef ChartName As LightningChart, lSeriesNo As Integer, fXValue As Double, fYValue As Double, Optional fXOffset As Double = 200, Optional fYOffset As Double = -75, Optional fHeight As Double = 50, Optional fWidth As Double = 250, Optional sText As String = "")

        Dim xAnno As New AnnotationXY(ChartName.ViewXY, ChartName.ViewXY.XAxes(0), ChartName.ViewXY.YAxes(0))
        Dim ct As Double
        Dim sAnnoColor, sAnnoBorderColor As Color

        Dim sAIS As sAnnoInfoStruct
        Dim sFontName As String

        ' ct scales fonts, offsets, sizes and line widths: 2.5 for printing, 1 for the main chart,
        ' and for the range chart the ratio of graph heights. For example, a range height of 100
        ' and a main height of 400 give 0.25, so a 200 px offset becomes 50 px.
        Select Case ChartName.Name

            Case "lnChartPrint"
                ct = 2.5
            Case "lnChartRange"
                Dim GraphSegInfoRange As GraphSegmentInfo = lnChartRange.ViewXY.GetGraphSegmentInfo
                Dim GraphSegInfoMain As GraphSegmentInfo = lnChartMain.ViewXY.GetGraphSegmentInfo
                ct = GraphSegInfoRange.GraphHeight / GraphSegInfoMain.GraphHeight
            Case Else
                ct = 1
        End Select

        ' If lSeriesNo < 0 (Axis Annotation) then use Records Observation Start as RecIndex
        sAIS.lReferenceSeriesNo = lSeriesNo

        If lSeriesNo >= 0 Then

            ' Series annotations reference the record that the graph belongs to, taken from
            ' sGraph.
            sAIS.lReferenceRecIndex = sGraph(lSeriesNo).lRecIndex

            xAnno.AssignYAxisIndex = lSeriesNo

            'Set font attributes
            If bDarkOrBrightBackground = 0 Or ChartName.Name = "lnChartPrint" Then
                ' Uses the series' bright colour on a bright background or when printing, and its
                ' dark colour otherwise; the text colour is chosen to contrast with it.
                sAnnoColor = ColorFromOle(sGraph(lSeriesNo).lColorBright)
            Else
                sAnnoColor = ColorFromOle(sGraph(lSeriesNo).lColorDark)
            End If
            sAnnoBorderColor = GetContrastColor(sAnnoColor)
            sFontName = sDesktopFont.sName

            ' Range chart annotations carry no text, so any passed text is discarded there.
            If ChartName.Name <> "lnChartRange" Then
                ' Define default annotation text
                If sText = "" Then

                    ' Default text is the series number and name followed by the X value and the
                    ' formatted Y value with its unit.
                    sText = sLanguage(2153) & " " & sGraph(lSeriesNo).lNumber.ToString & " " & sGraph(lSeriesNo).sName & " " & sLanguage(2154) & vbCrLf

                    If bRealDateOrTimeBase Then
                        ' For real date bases, line breaks in the configured format are replaced
                        ' by two spaces so the timestamp stays on one line.
                        sText = sText & String.Format("{0:" & Replace(sDateTimeFormat.Trim, vbCrLf, "  ") & "}", Date.FromOADate(fXValue * fTimeBaseMin))
                    Else
                        sText = sText & String.Format("{0:0.000}", fXValue) & " " & cmbTimeBaseUnit.Text
                    End If

                    sText = sText & " / " & GetGraphFormat(lSeriesNo, fYValue) & " " & sGraph(lSeriesNo).sUnit

                End If
            Else
                sText = ""
            End If

        Else

            ' Negating the negative series number recovers the record index, so -3 refers to
            ' record 3.
            sAIS.lReferenceRecIndex = -lSeriesNo
            ' Assigning the grid axis index is what SetAnnotationVisibility and
            ' SetAnnotationVisibilityAllSeries use to identify axis annotations.
            xAnno.AssignYAxisIndex = lGridAxisIndex

            'Set font attributes
            If bDarkOrBrightBackground = 0 Or ChartName.Name = "lnChartPrint" Then
                sAnnoColor = Color.FromArgb(128, Color.LightGray)
                sAnnoBorderColor = Color.Gray
            Else
                sAnnoColor = Color.FromArgb(60, Color.LightGray)
                sAnnoBorderColor = Color.DarkGray
            End If
            sFontName = "Lucida console"

            ' Without supplied text, an axis annotation shows the data indicator values at its X
            ' position for its record.
            If sText = "" Then sText = GetDataIndicatorValues(fXValue, sAIS.lReferenceRecIndex)
            AddDataCursor(ChartName, fXValue)
            ' The cursor just added is the last one in the collection, so its index is stored in
            ' the Tag for later use.
            sAIS.lDataCursorIndex = ChartName.ViewXY.LineSeriesCursors.Count - 1

        End If

        With xAnno


            'Set Anchor Style and Size
            If ChartName.Name = "lnChartRange" Then

                If lSeriesNo >= 0 Then
                    .Style = AnnotationStyle.Rectangle
                Else
                    .Style = AnnotationStyle.Tooltip
                    ' Sizes the range box from the matching annotation on the main chart, which
                    ' sits one index higher because the main chart keeps annotation 0. This only
                    ' works if the main chart's copy of the axis annotation was added first, as
                    ' InitAnnotations does by filling lnChartMain before lnChartRange.
                    Dim lMainIndex As Integer = Math.Min(ChartName.ViewXY.Annotations.Count + 1, lnChartMain.ViewXY.Annotations.Count - 1)
                    Dim annoSize As PointInt = lnChartMain.MeasureText(lnChartMain.ViewXY.Annotations(lMainIndex).Text,
                                                       lnChartMain.ViewXY.Annotations(lMainIndex).TextStyle.Font)
                    fWidth = annoSize.X
                    fHeight = annoSize.Y
                End If

                .ArrowLineStyle.Width = 1
                .AllowUserInteraction = False
                .Text = String.Empty
                .Sizing = AnnotationXYSizing.ScreenCoordinates
                ' Range chart boxes use fixed screen sizes scaled by ct, unlike the auto-sized
                ' boxes on the other charts.
                .SizeScreenCoords.SetValues(fWidth * ct, fHeight * ct)

                .Shadow.Visible = False

            Else

                .Shadow.Visible = False
                .TextStyle.Color = sAnnoBorderColor
                .TextStyle.Font = New Font(sFontName, 9 * ct, FontStyle.Regular, GraphicsUnit.Point, sDesktopFont.cCharset, True)
                .ArrowLineStyle.Width = 3 * ct
                .AllowRotate = False
                .AllowAnchorAdjust = False
                ' Only annotations on the main and print charts accept user interaction; series
                ' callouts may also have their target moved.
                .AllowUserInteraction = True
                If lSeriesNo >= 0 Then
                    .AllowTargetMove = True
                Else
                    ' axis annotations cannot move target
                    .AllowTargetMove = False
                End If

                If lSeriesNo >= 0 Then
                    'Annotation Style
                    .Style = AnnotationStyle.RoundedCallout
                Else
                    .Style = AnnotationStyle.RectanglePulley
                    .AllowResize = False
                End If
                .Sizing = AnnotationXYSizing.Automatic
                .Text = sText

            End If
        End With
        xAnno.LocationCoordinateSystem = CoordinateSystem.RelativeCoordinates

        ' Offsets from the target are scaled by ct, matching the scaled font and size.
        xAnno.LocationRelativeOffset.X = fXOffset * ct
        xAnno.LocationRelativeOffset.Y = fYOffset * ct

        'Set colors
        xAnno.Fill.GradientFill = GradientFill.Solid
        xAnno.Fill.Color = sAnnoColor

        If bDarkOrBrightBackground = 0 Or ChartName.Name = "lnChartPrint" Then
            xAnno.BorderLineStyle.Color = Color.DarkGray
        Else
            xAnno.BorderLineStyle.Color = Color.LightGray
        End If
        xAnno.BorderLineStyle.Width = ct

        ' The arrow uses the fill colour, including its alpha on axis annotations.
        xAnno.ArrowLineStyle.Color = xAnno.Fill.Color

        xAnno.TargetAxisValues.X = fXValue
        xAnno.TargetAxisValues.Y = fYValue

        ' Series annotations follow their series' visibility; axis annotations are always shown.
        If lSeriesNo >= 0 Then
            xAnno.Visible = sGraph(lSeriesNo).bVisible
        Else
            xAnno.Visible = True
        End If

        xAnno.ClipInsideGraph = True
        xAnno.CornerRoundRadius = CInt(10 * ct)


        ' Only main chart annotations get user-edit handlers; range and print copies are passive
        ' mirrors.
        If ChartName.Name = "lnChartMain" Then
            AddHandler xAnno.MouseOverOn, AddressOf annoChartMain_MouseOverOn
            AddHandler xAnno.MouseOverOff, AddressOf annoChartMain_MouseOverOff
            AddHandler xAnno.LocationRelativeOffsetChangedByUser, AddressOf annoChartMain_LocationRelativeOffsetChangedByMouse
            AddHandler xAnno.ResizedByUser, AddressOf annoChartMain_ResizedByMouse
            AddHandler xAnno.LocationAxisValuesChangedByUser, AddressOf annoChartMain_LocationAxisValuesChangedByMouse
            AddHandler xAnno.TargetChangedByUser, AddressOf annoChartMain_TargetChangedByMouse
        End If

        ' The Tag holds the info structure, read back later as .Tag.lReferenceRecIndex.
        xAnno.Tag = sAIS

        ChartName.ViewXY.Annotations.Add(xAnno)

    End Sub

    ''' <summary>
    ''' Rebuilds a chart's annotations from the database. It first removes user-added annotations
    ''' and cursors while keeping the reserved ones, then adds one annotation per stored row.
    ''' </summary>
    Private Sub InitAnnotations(ByRef ChartName As LightningChart)

        Dim sSelectCmd As String
        Dim x As Integer, drow As DataRow
        Dim lXIndex, lYIndex, lSeriesNo As Integer
        Dim lStartIndex, lEndIndex As Integer
        Dim fValue As Double
        Dim dtAnno As DataTable


        ' Delete Annotations/dataCursor in case records changed due to cut or history entry
        If ChartName.Name = "lnChartMain" Then
            ' The main chart keeps annotation 0 and cursors 0 and 1. Other charts keep no
            ' annotations and cursors 0 to 3, because the removal loops stop at these indices.
            lStartIndex = 1
            lEndIndex = 2
        Else
            lStartIndex = 0
            lEndIndex = 4
        End If
        ' Removes items from the end backwards so that the remaining indices do not shift during
        ' removal.
        For x = ChartName.ViewXY.Annotations.Count - 1 To lStartIndex Step -1
            ChartName.ViewXY.Annotations.Remove(ChartName.ViewXY.Annotations(x))
        Next
        For x = ChartName.ViewXY.LineSeriesCursors.Count - 1 To lEndIndex Step -1
            ChartName.ViewXY.LineSeriesCursors.Remove(ChartName.ViewXY.LineSeriesCursors(x))
        Next

        ' The range chart is always filled; the main chart is filled only when not in XY chart
        ' mode.
        If ChartName.Name = "lnChartRange" Or Not bXYChartMode Then

            ' Combined recordings load every record from 1 to lRecordCount; otherwise only the
            ' current record is loaded.
            If bCombineRecordings Then
                lXIndex = 1
                lYIndex = lRecordCount
            Else
                lXIndex = lRecordIndex
                lYIndex = lRecordIndex
            End If

            For lRecIndex = lXIndex To lYIndex

                If Not bCombineRecordings OrElse sRecordInfo(lRecIndex).bUseForGrouping Then

                    ' Each record's annotations live in their own table, named by the annotation
                    ' table prefix followed by the record ID.
                    sSelectCmd = String.Format("{0}", Definitionen.DatabaseTable.RecordAnnotation) & sRecordInfo(lRecIndex).lID.ToString
                    If CheckTableExists(sDB, sSelectCmd) Then
                        dtAnno = New DataTable
                        Using sCmd As SQLiteCommand = sDB.CreateCommand
                            sCmd.CommandText = "Select * from " & sSelectCmd
                            Using da As New SQLiteDataAdapter
                                da.SelectCommand = sCmd
                                da.Fill(dtAnno)
                            End Using
                        End Using

                        For Each drow In dtAnno.Rows

                            If bRealDateOrTimeBase Then
                                ' The stored real date is multiplied by 86400, converting days to
                                ' seconds.
                                fValue = drow("TargetRealDate") * 86400.0
                            Else
                                fValue = drow("TargetTimeStamp") / fTimeBaseFactor
                                ' Add TimeStampOffset in case of combined recordings
                                If bCombineRecordings Then
                                    ' In combined mode, the record's time shift is added so the
                                    ' annotation lines up with the shifted record.
                                    fValue += sRecordInfo(lRecIndex).fTimeBaseShiftOffset / fTimeBaseFactor
                                End If
                            End If

                            ' Add Data Cursors for Axis Annotations Events
                            If drow("SeriesNo") < 0 Then
                                'only max 10 Datacursors
                                If ChartName.ViewXY.LineSeriesCursors.Count - lEndIndex < 10 Then AddAnnotation(ChartName, -lRecIndex, fValue, drow("TargetValue"), drow("LocationOffsetX"), drow("LocationOffsetY"), drow("Height"), drow("Width"), drow("Description"))
                            Else
                                ' Finds the graph for this record whose series number matches the
                                ' stored one; rows with no matching graph are skipped.
                                lSeriesNo = Array.FindIndex(sGraph, Function(k) k.lRecIndex = lRecIndex AndAlso k.lNumber = drow("SeriesNo"))
                                If lSeriesNo >= 0 AndAlso lSeriesNo < sGraph.Count Then AddAnnotation(ChartName, lSeriesNo, fValue, drow("TargetValue"), drow("LocationOffsetX"), drow("LocationOffsetY"), drow("Height"), drow("Width"), drow("Description"))
                            End If
                        Next
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub InitAnnotations()

        ' Main must come first, because range chart tooltip sizing reads the main chart's matching
        ' annotation.
        InitAnnotations(lnChartMain)
        InitAnnotations(lnChartRange)
    End Sub

    ''' <summary>
    ''' Applies one series' visibility to its annotations on both charts and refreshes the text of
    ''' every axis annotation on the main chart.
    ''' </summary>
    Private Sub SetAnnotationVisibility(lSeriesNo As Integer)

        For lIndex = 1 To lnChartMain.ViewXY.Annotations.Count - 1
            With lnChartMain.ViewXY.Annotations(lIndex)
                If .AssignYAxisIndex = lSeriesNo Then
                    .Visible = sGraph(lSeriesNo).bVisible
                ElseIf .AssignYAxisIndex = lGridAxisIndex Then
                    ' Update Axis Annotation with DataIndicators of visible Recs
                    .Text = GetDataIndicatorValues(.TargetAxisValues.X, .Tag.lReferenceRecIndex)
                End If

            End With
        Next
        For lIndex = 0 To lnChartRange.ViewXY.Annotations.Count - 1
            With lnChartRange.ViewXY.Annotations(lIndex)
                If .AssignYAxisIndex = lSeriesNo Then
                    .Visible = sGraph(lSeriesNo).bVisible
                End If
            End With
        Next

    End Sub

    ''' <summary>
    ''' Same as SetAnnotationVisibility but for all series. Visibility is only written when it
    ''' differs, and indices at or above lGridAxisIndex are not looked up in sGraph.
    ''' </summary>
    Private Sub SetAnnotationVisibilityAllSeries()

        Dim lSeriesIndex As Integer

        For lIndex = 1 To lnChartMain.ViewXY.Annotations.Count - 1

            With lnChartMain.ViewXY.Annotations(lIndex)
                lSeriesIndex = .AssignYAxisIndex
                If lSeriesIndex < lGridAxisIndex AndAlso .Visible <> sGraph(lSeriesIndex).bVisible Then
                    .Visible = sGraph(lSeriesIndex).bVisible
                ElseIf .AssignYAxisIndex = lGridAxisIndex Then
                    ' Update Axis Annotation with DataIndicators of visible Recs
                    .Text = GetDataIndicatorValues(.TargetAxisValues.X, .Tag.lReferenceRecIndex)
                End If


            End With
        Next

        For lIndex = 0 To lnChartRange.ViewXY.Annotations.Count - 1
            lSeriesIndex = lnChartRange.ViewXY.Annotations(lIndex).AssignYAxisIndex
            If lSeriesIndex < lGridAxisIndex AndAlso lnChartRange.ViewXY.Annotations(lIndex).Visible <> sGraph(lSeriesIndex).bVisible Then
                lnChartRange.ViewXY.Annotations(lIndex).Visible = sGraph(lSeriesIndex).bVisible
            End If
        Next

    End Sub

    Private Sub mnuEditAnnotation_Click(sender As Object, e As EventArgs) Handles mnuEditAnnotation.Click

        Dim sText As String
        Dim xAnno As AnnotationXY

        ' Index 0 is reserved, so editing is only possible for indices above it.
        If lAnnotationBeneathMenu > 0 Then
            xAnno = lnChartMain.ViewXY.Annotations(lAnnotationBeneathMenu)
            sText = xAnno.Text

            frmTextInput.sAnnoText = sText

            ' The text is edited modally; the annotation changes only if the returned text
            ' differs.
            ShowModalWindow(frmTextInput)

            If sText <> frmTextInput.sAnnoText Then
                xAnno.Text = frmTextInput.sAnnoText
                bAnnotationChanged = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes each record's grouping flag and time shift offset back to RecordInfo, keyed by record
    ''' ID.
    ''' </summary>
    Private Sub UpdateGroupSeries()

        Dim lRecIndex As Integer
        Dim sValue As New Dictionary(Of String, Object) From {
            {"@Overlay", 0},
            {"@TimeOffset", 0}
        }

        ' Skipped outside combined mode and while a combine change is in progress.
        If bCombineRecordings AndAlso Not bCombineRecordingsChangeInProgress Then
            For lRecIndex = 1 To lRecordCount
                sValue("@Overlay") = sRecordInfo(lRecIndex).bUseForGrouping
                sValue("@TimeOffset") = sRecordInfo(lRecIndex).fTimeBaseShiftOffset
                UpdateRow(DatabaseTable.RecordInfo, sValue, sRecordInfo(lRecIndex).lID, sDB)
            Next
        End If

    End Sub

End Class
