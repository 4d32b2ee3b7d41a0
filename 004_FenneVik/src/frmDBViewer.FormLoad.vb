Imports LightningChartLib.WinForms.Charting
Imports LightningChartLib.WinForms.Charting.Axes
Imports LightningChartLib.WinForms.Charting.SeriesXY

Partial Friend Class frmDBViewer
    Inherits System.Windows.Forms.Form

#Region "Init Form"

    Private Sub frmDBViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Stays False until every init step has run, so an exception in between leaves the
            ' viewer marked inactive.
            Definitionen.bDBViewerActive = False

            'Datei wird geöffnet; Globale Verfügbarkeit von frmDBViewer bei allen Modulen
            gfrmDBViewer = Me

            Tag = DateiTyp.dbViewer ' 54

            ' Set minimum Form size:
            MinimumSize = New System.Drawing.Size(Width, Height)

            ' Prevent chart repainting while changes are being made.
            lnChartMain.BeginUpdate()
            lnChartRange.BeginUpdate()

            GraphInit()
            ' Load parameters from INI-file and initialize UI based on them:
            LoadIniDBViewer()

            ' Initialize LightningChart:
            InitLnChart(lnChartMain)
            InitLnChart(lnChartRange)
            InitLnChartCursor()
            InitLnChartRangeSelector()
            InitLnChartSegments()
            InitLnChartYAxes()
            UpdateSplitterPosition()

            ' Init Grid:
            InitInfoGrid()
            InitViewsGrid()
            InitParamsGrid()

            SetLanguageText()
            SetBackground()

            ' X-Axis slider visible:
            lnChartMain.ViewXY.XAxes(0).LabelsVisible = True
            ' Set before EndUpdate so the labels appear in the first repaint.
            lnChartRange.ViewXY.XAxes(0).LabelsVisible = True

            ' Allow LightningChart to draw charts again. This will also repaint the chart.
            lnChartMain.EndUpdate()
            lnChartRange.EndUpdate()

            Definitionen.bDBViewerActive = True

        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub


    Private Sub GraphInit()
        Me.dtTabMainChart.Controls.Add(lnChartMain)
        With Me.lnChartMain
            .Name = "lnChartMain"
            .Dock = DockStyle.Fill
            .AllowDrop = True

        End With

        Me.dtTabRangeChart.Controls.Add(lnChartRange)
        With Me.lnChartRange
            .Name = "lnChartRange"
            .Dock = DockStyle.Fill
            .AllowDrop = True

        End With

    End Sub

    Private Sub tmrInit_Tick(sender As Object, e As EventArgs) Handles tmrInit.Tick
        ' Stopped first so the record is loaded only once, even if loading outlasts the interval.
        tmrInit.Enabled = False

        LoadRecord(sFileDlg(DIALOG_INDEX.DBViewer).sPath & sFileDlg(DIALOG_INDEX.DBViewer).sFileName, -1)

        ' Needs at least two segments, since index 1 is the second one.
        If bBinaryChartMode AndAlso Not lnChartMain.ViewXY Is Nothing Then
            ' Pixel height of the second graph segment, read after LoadRecord has laid out the
            ' segments. For example, top 120 and bottom 260 give 140.
            lBinarySectionSize = CInt(lnChartMain.ViewXY.GetGraphSegmentInfo.SegmentBottoms(1) - lnChartMain.ViewXY.GetGraphSegmentInfo.SegmentTops(1))
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub InitLnChartYAxes()
        ' Nested inside the update opened in Load; each BeginUpdate needs its matching EndUpdate
        ' below.
        lnChartMain.BeginUpdate()
        lnChartRange.BeginUpdate()

        ' Create attachment axis for the grid series.
        ' Grid axis labels won't be shown, only axis ticks.
        lGridAxisIndex = lParamsCount

        ' Index of the "Holes" series attachment Y-axis.
        lHoleSeriesIndex = lGridAxisIndex

        ' Create attachment axis index for the binary series. Also used as the attachment
        ' axis index for the stop line series.
        lBinaryAxisIndex = lHoleSeriesIndex + 1
        ' Binary and stop line series share one axis just above the grid axis. With lParamsCount =
        ' 5, grid and holes use axis 5 and binary and stop line use axis 6.
        lStopLineSeriesIndex = lHoleSeriesIndex + 1

        ' The index fields are set before these calls so both charts and the assignments below use
        ' the same values.
        InitLnChartYAxes(lnChartMain)
        InitLnChartYAxes(lnChartRange)

        ' Assign constantlines
        lnChartMain.ViewXY.ConstantLines(0).AssignYAxisIndex = lGridAxisIndex
        lnChartMain.ViewXY.ConstantLines(1).AssignYAxisIndex = lBinaryAxisIndex ' binary series

        ' Assign annotations
        lnChartMain.ViewXY.Annotations(0).AssignYAxisIndex = lGridAxisIndex ' Holes series

        ' Assign band
        lnChartRange.ViewXY.Bands(0).AssignYAxisIndex = lGridAxisIndex ' Background grid
        ' assign constantlines
        lnChartRange.ViewXY.ConstantLines(0).AssignYAxisIndex = lBinaryAxisIndex  ' binary series

        SetChartSegmentation()
        SetColorTheme()

        lnChartMain.EndUpdate()
        lnChartRange.EndUpdate()
    End Sub


#End Region

End Class
