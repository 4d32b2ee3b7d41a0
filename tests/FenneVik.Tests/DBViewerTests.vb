Imports System.Data.SQLite
Imports System.Drawing
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports FenneVik
Imports LightningChartLib.WinForms.Charting

''' <summary>
''' Grafik > Recorder Viewer (toolbar btnDBViewer) on a recording the program's converter made of a
''' recorder file (once for the class; each test works on a copy). The viewer's menus are opened as
''' the mouse opens them (right click on the chart, a click on a grid's option cell); what the
''' viewer saves goes to a registry key of the test's own (an instance key).
''' </summary>
Public Class DBViewerTests
    Implements IClassFixture(Of DBViewerTests.Recording), IDisposable

    ''' <summary>
    ''' A recorder file (as frmRecorder writes it) of two recordings made into a record database by
    ''' the program's converter. Recording 1 "bench run": engine speed, a switch (0..1, a binary
    ''' series) and oil temperature every 0.1 s from 0 to 3.9 s (one time stamp twice) and from 20
    ''' to 23.9 s; recording 2 "second run": the same series every 0.5 s for 5 s.
    ''' </summary>
    Public Class Recording
        Implements IDisposable

        Public ReadOnly sDir As String = Path.Combine(Path.GetTempPath(), "dbv_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar

        Public Sub New()
            Directory.CreateDirectory(sDir)
            Dim sLines As New List(Of String)
            Dim oRecord = Sub(sTime As String, sComment As String, oRows As IEnumerable(Of Double()))
                              sLines.AddRange({"[RecordingTime]", sTime, "[Comment]", sComment, "[RecordingStart]", Space(12), "[Parameter]",
                                              "1,""Engine speed"",""rpm"",0,3000,0,3000,""0.0""", "2,""Switch"","""",0,1,0,1,""0""", "3,""Oil temp"",""C"",20,150,20,150,""0.0""", "[Data]"})
                              sLines.AddRange(oRows.Select(Function(r) String.Join(vbTab, r.Select(Function(f) f.ToString("0.000", Globalization.CultureInfo.InvariantCulture)))))
                              sLines.AddRange({"[TotalTime]", oRows.Last()(0).ToString("0.000", Globalization.CultureInfo.InvariantCulture)})
                          End Sub
            Dim oFirst As New List(Of Double())
            For i As Integer = 0 To 39
                oFirst.Add({i / 10, 1000 + 10 * i, (i \ 10) Mod 2, 80 + i / 2})
            Next
            oFirst.Insert(21, {2, 1200, 0, 90})
            For i As Integer = 0 To 39
                oFirst.Add({20 + i / 10, 1400 - 10 * i, (i \ 10 + 1) Mod 2, 100 - i / 2})
            Next
            oRecord("#2024-01-02#, #10:00:00#", "bench run", oFirst)
            oRecord("#2024-01-03#, #09:30:00#", "second run", Enumerable.Range(0, 11).Select(Function(i) New Double() {i / 2, 500 + 20 * i, i Mod 2, 60 + i}))
            File.WriteAllText(sDir & "bench.rec", String.Join(vbCrLf, sLines) & vbCrLf)
            sFileDlg(30).sPath = sDir : sFileDlg(30).sFileName = "bench.rec"
            sFileDlg(31).sPath = sDir : sFileDlg(31).sFileName = "bench.recdb"
            Assert.Equal(-1S, modWait.DoConvertRecToDB())
            Array.Clear(sFileDlg, 30, 2)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            SQLiteConnection.ClearAllPools()
            Directory.Delete(sDir, True)
        End Sub
    End Class

    ''' <summary>This test's copy of the recording, in a folder of its own.</summary>
    Private ReadOnly sFile As String
    Private ReadOnly sOldInstanceKey As String = sInstanceRegKey

    Public Sub New(ByVal oRecording As Recording)
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "dbv_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sDir)
        sFile = Path.Combine(sDir, "bench.recdb")
        File.Copy(oRecording.sDir & "bench.recdb", sFile)
        sInstanceRegKey = "FenneVik 2000\Instance Tests " & Guid.NewGuid().ToString("N")
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" & sInstanceRegKey & "\DBViewer").Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\" & sInstanceRegKey, False)
        sInstanceRegKey = sOldInstanceKey
        SQLiteConnection.ClearAllPools()
        Directory.Delete(Path.GetDirectoryName(sFile), True)
    End Sub

    Private Shared Function Member(oForm As Object, sName As String) As Object
        Dim oProp As PropertyInfo = GetType(frmDBViewer).GetProperty(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        If oProp IsNot Nothing Then Return oProp.GetValue(oForm)
        Return GetType(frmDBViewer).GetField(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(oForm)
    End Function

    Private Shared Function MainChart(frm As frmDBViewer) As LightningChart
        Return CType(Member(frm, "lnChartMain"), LightningChart)
    End Function

    Private Shared Function Params(frm As frmDBViewer) As C1FlexGrid
        Return CType(Member(frm, "flxParams"), C1FlexGrid)
    End Function

    ''' <summary>The Y values of the main chart's series lSeries.</summary>
    Private Shared Function Ys(frm As frmDBViewer, lSeries As Integer) As Double()
        Return MainChart(frm).ViewXY.PointLineSeries(lSeries).Points.Select(Function(p) p.Y).ToArray()
    End Function

    ''' <summary>
    ''' Runs oTest in the program with its main window on screen: the toolbar's Recorder Viewer button
    ''' opens the viewer, whose Browse button (on its recording page) loads this test's recording, the
    ''' file dialog answered as a user does; the viewer is closed after.
    ''' </summary>
    Private Sub RunViewer(oTest As Action(Of frmDBViewer))
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         sDesktopFont.sName = SystemFonts.DefaultFont.Name
                                         sDesktopFont.wSize = 8
                                         DashboardSaveTests.ShowMain(gfrmMain)
                                         Try
                                             GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(gfrmMain.mbrMain, {New ToolStripItemClickedEventArgs(gfrmMain.btnDBViewer)})
                                             Dim frm As frmDBViewer = gfrmDBViewer
                                             frm.dtDockingTab.SelectedTab = frm.dtabRecording
                                             Assert.Empty(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, sFile), AddressOf frm.cmdBrowse.PerformClick))
                                             frm.dtDockingTab.SelectedTab = frm.dtTabMainChart
                                             oTest(frm)
                                         Finally
                                             If bDBViewerActive Then gfrmDBViewer.Close()
                                             sDesktopFont = Nothing
                                         End Try
                                     End Sub)
    End Sub

    ''' <summary>Raises the mouse event sEvent (OnMouseDown, OnMouseUp, OnMouseMove) of oControl with eButton at pt.</summary>
    Private Shared Sub Mouse(oControl As Control, sEvent As String, eButton As MouseButtons, pt As Point)
        GetType(Control).GetMethod(sEvent, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {GetType(MouseEventArgs)}, Nothing).Invoke(oControl, {New MouseEventArgs(eButton, 1, pt.X, pt.Y, 0)})
    End Sub

    ''' <summary>The main chart's menu: a right click on the chart where no curve or annotation lies.</summary>
    Private Shared Sub ChartMenu(frm As frmDBViewer)
        frm.dtDockingTab.SelectedTab = frm.dtTabMainChart
        Mouse(MainChart(frm), "OnMouseUp", MouseButtons.Right, New Point(MainChart(frm).Width \ 2, 3))
    End Sub

    ''' <summary>The menu of a grid's row lRow (0: the header, for all rows): a click on its option cell, its page shown first.</summary>
    Private Shared Sub OptionMenu(frm As frmDBViewer, flx As C1FlexGrid, lRow As Integer)
        frm.dtDockingTab.SelectedTab = CType(flx.Parent, C1.Win.C1Command.C1DockingTabPage)
        Dim rc As Rectangle = flx.GetCellRect(lRow, 0)
        Mouse(flx, "OnMouseDown", MouseButtons.Left, New Point(rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2))
    End Sub

    ''' <summary>Clicks oItem in the menu the program opened (it and the items it hangs below must be offered); the menu then closes.</summary>
    Private Shared Sub Choose(oItem As ToolStripMenuItem)
        Dim oMenu As ToolStrip = oItem.Owner
        Assert.True(oItem.Available, oItem.Name)
        Do While TypeOf oMenu Is ToolStripDropDownMenu AndAlso CType(oMenu, ToolStripDropDown).OwnerItem IsNot Nothing
            Assert.True(CType(oMenu, ToolStripDropDown).OwnerItem.Available, oItem.Name)
            oMenu = CType(oMenu, ToolStripDropDown).OwnerItem.Owner
        Loop
        oItem.PerformClick()
        CType(oMenu, ToolStripDropDown).Close()
    End Sub

    ''' <summary>Types sText into oBox and Enter, as the user does.</summary>
    Private Shared Sub Enter(oBox As TextBox, sText As String)
        oBox.Text = sText
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oBox, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    ''' <summary>The first value of the query sSql in the file sDBFile (the test's recording if none).</summary>
    Private Function Scalar(sSql As String, Optional sDBFile As String = Nothing) As Object
        Using oDB As New SQLiteConnection("Data Source = " & If(sDBFile, sFile))
            oDB.Open()
            Using oCmd As SQLiteCommand = oDB.CreateCommand()
                oCmd.CommandText = sSql
                Return oCmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The record database opened through Browse lists its records (with their comments) and
    ''' channels and draws each channel with the recorded points; the chart menu's X axis item
    ''' switches between the real date (seconds of the date) and the time stamps.
    ''' </summary>
    <Fact>
    Public Sub RecordDatabaseShowsItsRecordAndCurves()
        RunViewer(Sub(frm)
                      Assert.Equal({"bench run", "second run"}, {2, 3}.Select(Function(r) CStr(frm.flxInfo(r, "Comment"))).ToArray())
                      Assert.Equal({"Engine speed", "Switch", "Oil temp"}, frm.sGraph.Select(Function(g) g.sName).ToArray())
                      Assert.Equal({1000.0, 1010.0, 1020.0}, Ys(frm, 0).Take(3).ToArray())
                      Dim fRealDate As Double = New Date(2024, 1, 2, 10, 0, 0).ToOADate() * 86400.0
                      Assert.True(CBool(Member(frm, "bRealDateOrTimeBase")))
                      Assert.Equal(fRealDate, MainChart(frm).ViewXY.PointLineSeries(0).Points(0).X, 3)
                      ChartMenu(frm)
                      Choose(frm.mnuRealDateOrTimeStamp)
                      Assert.Equal(0.0, MainChart(frm).ViewXY.PointLineSeries(0).Points(0).X, 3)
                      Assert.Equal(81, MainChart(frm).ViewXY.PointLineSeries(0).Points.Count(Function(p) Not Double.IsNaN(p.Y)))
                  End Sub)
    End Sub

    ''' <summary>
    ''' Views: the chart menu adds the shown range as a view and updates the current view, the views
    ''' grid's menus add one, update the chosen one, show it (its range back in the chart) and delete
    ''' it; the file holds what the grid lists.
    ''' </summary>
    <Fact>
    Public Sub ViewsAreAddedUpdatedShownAndDeleted()
        RunViewer(Sub(frm)
                      Enter(frm.txtTimeBase, "2")
                      ChartMenu(frm)
                      Choose(frm.mnuAddView)
                      Assert.Equal(3, frm.flxViews.Rows.Count)
                      Assert.Equal(2.0, CDbl(Scalar("SELECT TimeBase FROM ViewInfo")))
                      Enter(frm.txtTimeBase, "5")
                      ChartMenu(frm)
                      Choose(frm.mnuUpdateView)
                      Assert.Equal(5.0, CDbl(Scalar("SELECT TimeBase FROM ViewInfo")))
                      Enter(frm.txtTimeBase, "3")
                      OptionMenu(frm, frm.flxViews, 2)
                      Choose(frm.mnuUpdateViewGrid)
                      Assert.Equal(3.0, CDbl(Scalar("SELECT TimeBase FROM ViewInfo")))
                      Enter(frm.txtTimeBase, "7")
                      OptionMenu(frm, frm.flxViews, 2)
                      Choose(frm.mnuShowView)
                      Assert.Equal("3.000", frm.txtTimeBase.Text)
                      Dim oAxis = MainChart(frm).ViewXY.XAxes(0)
                      Assert.Equal(3.0, oAxis.Maximum - oAxis.Minimum, 3)
                      OptionMenu(frm, frm.flxViews, 0)
                      Choose(frm.mnuAddViewGrid)
                      Assert.Equal(2L, Scalar("SELECT COUNT(*) FROM ViewInfo"))
                      OptionMenu(frm, frm.flxViews, 2)
                      Choose(frm.mnuDeleteView)
                      Assert.Equal(3, frm.flxViews.Rows.Count)
                      Assert.Equal(2L, Scalar("SELECT ID FROM ViewInfo"))
                  End Sub)
    End Sub

    ''' <summary>
    ''' The parameter grid's menus: hide all and show all curves, highlight one, default colours after
    ''' the user picked a colour (its colour cell), coloured names; the chart menu's background switch
    ''' (the curves then take their colours for a bright background).
    ''' </summary>
    <Fact>
    Public Sub CurvesAreHiddenShownHighlightedAndColoured()
        RunViewer(Sub(frm)
                      Dim oSeries = MainChart(frm).ViewXY.PointLineSeries
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuHideAllCurves)
                      Assert.Equal({False, False, False}, {0, 1, 2}.Select(Function(i) oSeries(i).Visible).ToArray())
                      Assert.Equal(False, Params(frm)(2, "Visible"))
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuShowAllCurves)
                      Assert.Equal({True, True, True}, {0, 1, 2}.Select(Function(i) oSeries(i).Visible).ToArray())
                      Assert.Equal(True, Params(frm)(2, "Visible"))

                      OptionMenu(frm, Params(frm), 2)
                      Choose(frm.mnuHighLight)
                      Assert.Equal(3.0, oSeries(0).LineStyle.Width)

                      Dim lDefault As Integer = oSeries(0).LineStyle.Color.ToArgb()
                      Assert.Empty(FileMenuTests.AsUser(Sub(f)
                                                            If Not TypeOf f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic)?.GetValue(f) Is ColorDialog Then Exit Sub
                                                            CType(f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), ColorDialog).Color = Color.FromArgb(12, 34, 56)
                                                            OnlineToolTests.AllControls(f).OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                        End Sub, Sub()
                                                                     Dim rc As Rectangle = Params(frm).GetCellRect(2, Params(frm).Cols("Color").Index)
                                                                     Mouse(Params(frm), "OnMouseClick", MouseButtons.Left, New Point(rc.X + 3, rc.Y + 3))
                                                                 End Sub))
                      Assert.Equal(Color.FromArgb(12, 34, 56).ToArgb(), oSeries(0).LineStyle.Color.ToArgb())
                      Assert.Equal(oSeries(0).LineStyle.Color.ToArgb(), Params(frm).Rows(2).Style.ForeColor.ToArgb())
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuColorsDefault)
                      Assert.Equal(lDefault, oSeries(0).LineStyle.Color.ToArgb())

                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuColoredParameterNames)
                      Assert.Equal(frm.ForeColor.ToArgb(), Params(frm).Rows(2).Style.ForeColor.ToArgb())

                      ChartMenu(frm)
                      Choose(frm.mnuBackground)
                      Assert.Equal(Color.White.ToArgb(), frm.BackColor.ToArgb())
                      Assert.Equal(ColorTranslator.FromOle(frm.sGraph(0).lColorBright).ToArgb(), oSeries(0).LineStyle.Color.ToArgb())
                  End Sub)
    End Sub

    ''' <summary>The shown texts of the columns sCols in the parameter grid's row lRow.</summary>
    Private Shared Function Shown(frm As frmDBViewer, lRow As Integer, ParamArray sCols() As String) As String()
        Return sCols.Select(Function(c) Params(frm).GetDataDisplay(lRow, Params(frm).Cols(c).Index)).ToArray()
    End Function

    ''' <summary>
    ''' Scale all curves to fit (to the data shown) and to default (the middle of the parameter's
    ''' range), through the parameter grid's menu and the chart's menu alike: grid and Y axes.
    ''' </summary>
    <Fact>
    Public Sub AllCurvesAreScaledToFitAndToDefaultFromBothMenus()
        RunViewer(Sub(frm)
                      Dim oAxis = MainChart(frm).ViewXY.YAxes(0)
                      Dim sFit() As String = {"1000.0", "1400.0"}, sDefault() As String = {"1428.6", "1571.4"}
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuCurveScaleAllToFit)
                      Assert.Equal(sFit, Shown(frm, 2, "Min", "Max"))
                      Assert.Equal({1000.0, 1400.0}, {oAxis.Minimum, oAxis.Maximum})
                      ChartMenu(frm)
                      Choose(frm.mnuScaleAllToDefault)
                      Assert.Equal(sDefault, Shown(frm, 2, "Min", "Max"))
                      Assert.Equal(3000 * 10 / 21.0, oAxis.Minimum, 6)
                      ChartMenu(frm)
                      Choose(frm.mnuScaleAllToFit)
                      Assert.Equal(sFit, Shown(frm, 2, "Min", "Max"))
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuCurveScaleAllToDefault)
                      Assert.Equal(sDefault, Shown(frm, 2, "Min", "Max"))
                  End Sub)
    End Sub

    ''' <summary>
    ''' The parameter grid's menu: data min/max shows the minimum, maximum and mean of each shown
    ''' curve's data; min-max/range shows the Max column as the range above Min (and back).
    ''' </summary>
    <Fact>
    Public Sub DataMinMaxAndTheRangeColumnShowTheCurvesData()
        RunViewer(Sub(frm)
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuDataMinMax)
                      Assert.True(Params(frm).Cols("DataMin").Visible)
                      Dim fSpeed As Double() = Ys(frm, 0).Where(Function(f) Not Double.IsNaN(f)).ToArray()
                      Assert.Equal({"1000.0", "1400.0", fSpeed.Average().ToString("0.0")}, Shown(frm, 2, "DataMin", "DataMax", "DataAvg"))
                      Assert.Equal({"80.0", "100.0"}, Shown(frm, 4, "DataMin", "DataMax"))
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuMinMaxOrMinRange)
                      Assert.Equal({"20.0", "130.0"}, Shown(frm, 4, "Min", "Max"))
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuMinMaxOrMinRange)
                      Assert.Equal({"20.0", "150.0"}, Shown(frm, 4, "Min", "Max"))
                  End Sub)
    End Sub

    ''' <summary>
    ''' A curve's menu makes it the X axis (an XY chart of the other curves over it), the chart menu
    ''' then draws points instead of lines (and back); the curve's menu gives the time axis back.
    ''' </summary>
    <Fact>
    Public Sub ACurveBecomesTheXAxisWithPointsOrLines()
        RunViewer(Sub(frm)
                      OptionMenu(frm, Params(frm), 4)
                      Choose(frm.mnuXAxis)
                      Dim oXY = MainChart(frm).ViewXY.FreeformPointLineSeries(0)
                      Assert.Equal({80.0, 1000.0}, {oXY.Points(0).X, oXY.Points(0).Y})
                      Assert.Equal({False, True}, {oXY.PointsVisible, oXY.LineVisible})
                      ChartMenu(frm)
                      Choose(frm.mnuPointsOrLines)
                      Assert.Equal({True, False}, {oXY.PointsVisible, oXY.LineVisible})
                      ChartMenu(frm)
                      Choose(frm.mnuPointsOrLines)
                      Assert.Equal({False, True}, {oXY.PointsVisible, oXY.LineVisible})
                      OptionMenu(frm, Params(frm), 4)
                      Choose(frm.mnuXAxis)
                      Assert.False(CBool(Member(frm, "bXYChartMode")))
                      Assert.Equal(1000.0, Ys(frm, 0)(0))
                  End Sub)
    End Sub

    ''' <summary>The chart menu's binary mode: the switch (0..1) has its own lane below the analog curves, and on its own axis range without.</summary>
    <Fact>
    Public Sub BinaryModeDrawsTheSwitchInItsOwnLane()
        RunViewer(Sub(frm)
                      Dim oAxis = Function() MainChart(frm).ViewXY.YAxes(1)
                      Assert.Equal(1, oAxis().SegmentIndex)
                      ChartMenu(frm)
                      Choose(frm.mnuBinarySeries)
                      Assert.Equal(0, oAxis().SegmentIndex)
                      Assert.Equal({0.0, 1.0}, {oAxis().Minimum, oAxis().Maximum})
                      ChartMenu(frm)
                      Choose(frm.mnuBinarySeries)
                      Assert.Equal(1, oAxis().SegmentIndex)
                  End Sub)
    End Sub

    ''' <summary>
    ''' The chart menu's stop lines (at the time stamp recorded twice) and scale breaks (the gap of
    ''' the recording; without them the gap's dotted hole line shows) are switched off.
    ''' </summary>
    <Fact>
    Public Sub StopLinesAndScaleBreaksAreSwitched()
        RunViewer(Sub(frm)
                      Dim oStop = MainChart(frm).ViewXY.PointLineSeries(4)
                      Dim fStop As Double = New Date(2024, 1, 2, 10, 0, 2).ToOADate() * 86400.0
                      Assert.True(oStop.Visible)
                      Assert.Equal(fStop, oStop.Points(0).X, 3)
                      ChartMenu(frm)
                      Choose(frm.mnuStopLines)
                      Assert.False(oStop.Visible)
                      Dim oBreak = MainChart(frm).ViewXY.XAxes(0).ScaleBreaks.Single()
                      Assert.Equal(New Date(2024, 1, 2, 10, 0, 20).ToOADate() * 86400.0, oBreak.End, 3)
                      Assert.True(oBreak.Enabled)
                      ChartMenu(frm)
                      Choose(frm.mnuScaleBreaks)
                      Assert.False(oBreak.Enabled)
                      Assert.True(MainChart(frm).ViewXY.PointLineSeries(3).Visible)
                  End Sub)
    End Sub

    ''' <summary>The recordings grid's and the parameter grid's menus hide their filter rows.</summary>
    <Fact>
    Public Sub FilterRowsOfBothGridsAreHidden()
        RunViewer(Sub(frm)
                      Assert.True(frm.flxInfo.Rows(1).Visible)
                      OptionMenu(frm, frm.flxInfo, 0)
                      Choose(frm.mnuShowFilterInfo)
                      Assert.False(frm.flxInfo.Rows(1).Visible)
                      Assert.True(Params(frm).Rows(1).Visible)
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuShowFilterRow)
                      Assert.False(Params(frm).Rows(1).Visible)
                  End Sub)
    End Sub

End Class
