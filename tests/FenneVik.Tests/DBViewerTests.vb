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
    ''' to 23.9 s; recording 2 "second run": the same series every 0.5 s for 5 s. (The converter takes
    ''' the units from the definition the program holds, so the tests read no unit.)
    ''' </summary>
    Public Class Recording
        Implements IDisposable

        Public ReadOnly sName As String = "dbv_" & Guid.NewGuid().ToString("N")

        Public Sub New()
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
            File.WriteAllText(Path.Combine(Path.GetTempPath(), sName & ".rec"), String.Join(vbCrLf, sLines) & vbCrLf)
            sFileDlg(30).sPath = Path.GetTempPath() : sFileDlg(30).sFileName = sName & ".rec"
            sFileDlg(31).sPath = Path.GetTempPath() : sFileDlg(31).sFileName = sName & ".recdb"
            Assert.Equal(-1S, modWait.DoConvertRecToDB())
            Array.Clear(sFileDlg, 30, 2)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            SQLiteConnection.ClearAllPools()
            File.Delete(Path.Combine(Path.GetTempPath(), sName & ".rec"))
            File.Delete(Path.Combine(Path.GetTempPath(), sName & ".recdb"))
        End Sub
    End Class

    ''' <summary>
    ''' This test's copy of the recording in the temp folder; the files the test writes lie beside it,
    ''' named after it. (A folder of its own, removed after the test, would be the folder a later
    ''' file dialog of any test starts in, which Mono then refuses with a box.)
    ''' </summary>
    Private ReadOnly sFile As String
    Private ReadOnly sOldInstanceKey As String = sInstanceRegKey

    Public Sub New(ByVal oRecording As Recording)
        sFile = Path.Combine(Path.GetTempPath(), "dbv_" & Guid.NewGuid().ToString("N") & ".recdb")
        File.Copy(Path.Combine(Path.GetTempPath(), oRecording.sName & ".recdb"), sFile)
        sInstanceRegKey = "FenneVik 2000\Instance Tests " & Guid.NewGuid().ToString("N")
        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" & sInstanceRegKey & "\DBViewer").Close()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\" & sInstanceRegKey, False)
        sInstanceRegKey = sOldInstanceKey
        SQLiteConnection.ClearAllPools()
        For Each sWritten As String In Directory.GetFiles(Path.GetTempPath(), Path.GetFileNameWithoutExtension(sFile) & "*")
            File.Delete(sWritten)
        Next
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
    ''' file dialog (in the recording's folder, the viewer's file slot as the start reads it) answered
    ''' as a user does; the viewer is closed after and the file slots are as a fresh start has them.
    ''' </summary>
    Private Sub RunViewer(oTest As Action(Of frmDBViewer))
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         sDesktopFont.sName = SystemFonts.DefaultFont.Name
                                         sDesktopFont.wSize = 8
                                         sFileDlg(frmDBViewer.DIALOG_INDEX.DBViewer).sPath = Path.GetDirectoryName(sFile) & Path.DirectorySeparatorChar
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
                                             FileMenuTests.ClearStartSettings()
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

    ''' <summary>
    ''' The chart menu locks the layout (the panes can no longer float) and unlocks it, undocks the
    ''' viewer from the main window and docks it back, and restores the default layout over the one
    ''' a former session left (a narrower pane).
    ''' </summary>
    <Fact>
    Public Sub LayoutIsLockedUndockedAndRestored()
        SetRegistry("DBViewer", "DockLayout", "<DockLayout><Tab Name=""dtDockingTab"" SelectedIndex=""4"" Width=""500"" Height=""370"" AutoHiding=""false"" /></DockLayout>")
        RunViewer(Sub(frm)
                      ChartMenu(frm)
                      Choose(frm.mnuLockLayout)
                      Assert.False(frm.dtDock.AllowFloat)
                      ChartMenu(frm)
                      Assert.True(frm.mnuLockLayout.Checked)
                      Choose(frm.mnuLockLayout)
                      Assert.True(frm.dtDock.AllowFloat)
                      ChartMenu(frm)
                      Choose(frm.mnuUnlock)
                      Assert.Null(frm.MdiParent)
                      ChartMenu(frm)
                      Choose(frm.mnuUnlock)
                      Assert.Same(gfrmMain, frm.MdiParent)
                      Assert.Equal(500, frm.dtDockingTab.Width)
                      ChartMenu(frm)
                      Choose(frm.mnuRestoreDefaultLayout)
                      Assert.Equal(686, frm.dtDockingTab.Width)
                  End Sub)
    End Sub

    ''' <summary>
    ''' On the real date axis the date picker sets the start of the shown range, and the time base
    ''' unit shows the time base typed (2 s) in minutes.
    ''' </summary>
    <Fact>
    Public Sub DatePickerAndTimeBaseUnitSetTheShownRange()
        RunViewer(Sub(frm)
                      Enter(frm.txtTimeBase, "2")
                      frm.dtPicker.Value = New Date(2024, 1, 2, 10, 0, 1)
                      Dim oAxis = MainChart(frm).ViewXY.XAxes(0)
                      Assert.Equal(New Date(2024, 1, 2, 10, 0, 1).ToOADate() * 86400.0, oAxis.Minimum, 3)
                      Assert.Equal(2.0, oAxis.Maximum - oAxis.Minimum, 3)
                      frm.cmbTimeBaseUnit.SelectedIndex = 1
                      Assert.Equal((2 / 60.0).ToString("0.000"), frm.txtTimeBase.Text)
                      Assert.Equal("min", frm.lblTBUnit.Text)
                  End Sub)
    End Sub

    ''' <summary>
    ''' The record number box shows the second recording; the recordings grid's menu deletes the
    ''' first (after the question) from the file, and the second stays shown.
    ''' </summary>
    <Fact>
    Public Sub RecordSwitchShowsTheOtherRecordingAndDeleteRemovesOne()
        RunViewer(Sub(frm)
                      frm.udSelectCurve.Value = 2
                      Assert.Equal({500.0, 520.0}, Ys(frm, 0).Take(2).ToArray())
                      Assert.Equal("second run", frm.txtComment.Text)
                      Dim sBoxes = OnlineToolTests.AnswerBoxes(Nothing, Sub()
                                                                            OptionMenu(frm, frm.flxInfo, 2)
                                                                            Choose(frm.mnuDeleteCurveInfo)
                                                                        End Sub, "Yes")
                      Assert.Single(sBoxes)
                      Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM RecordInfo"))
                      Assert.Equal("second run", CStr(frm.flxInfo(2, "Comment")))
                      Assert.Equal(3, frm.flxInfo.Rows.Count)
                      Assert.Equal({500.0, 520.0}, Ys(frm, 0).Take(2).ToArray())
                  End Sub)
    End Sub

    ''' <summary>
    ''' On the time stamp axis the recordings grid's menu loads the second recording, overlays it (its
    ''' time offset, stored by a former session, shifting it) and with the first recording ticked
    ''' both are drawn; the menu of the second recording's node row in the parameter grid hides and
    ''' shows its curves and resets its offset alone, the parameter grid's menu then all offsets.
    ''' </summary>
    <Fact>
    Public Sub RecordingsAreLoadedOverlaidAndTheirOffsetsReset()
        Scalar("UPDATE RecordInfo SET TimeOffset = 5 WHERE ID = 2")
        Scalar("UPDATE RecordInfo SET TimeOffset = 1 WHERE ID = 1")
        RunViewer(Sub(frm)
                      ChartMenu(frm)
                      Choose(frm.mnuRealDateOrTimeStamp)
                      OptionMenu(frm, frm.flxInfo, 3)
                      Choose(frm.mnuLoadChart)
                      Assert.Equal("second run", frm.txtComment.Text)
                      Assert.Equal(500.0, Ys(frm, 0)(0))
                      Assert.Equal(0.0, MainChart(frm).ViewXY.PointLineSeries(0).Points(0).X)
                      OptionMenu(frm, frm.flxInfo, 0)
                      Choose(frm.mnuOverlayRecordings)
                      Dim oWhole = Function(i As Integer) CType(Member(frm, "lnChartRange"), LightningChart).ViewXY.PointLineSeries(i)
                      Assert.Equal(5.0, oWhole(0).Points(0).X)
                      Dim rc As Rectangle = frm.flxInfo.GetCellRect(2, frm.flxInfo.Cols("Visible").Index)
                      Mouse(frm.flxInfo, "OnMouseDown", MouseButtons.Left, New Point(rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2))
                      Assert.Equal({"Engine speed", "Switch", "Oil temp", "Engine speed", "Switch", "Oil temp"}, frm.sGraph.Select(Function(g) g.sName).ToArray())
                      Assert.Equal({1390.0, 1400.0}, Ys(frm, 0).Where(Function(f) Not Double.IsNaN(f)).ToArray())
                      Assert.Equal(500.0, Ys(frm, 3)(0))
                      Assert.Equal(5.0, oWhole(3).Points(0).X)
                      Dim bShown = Function() Enumerable.Range(0, 6).Select(Function(i) MainChart(frm).ViewXY.PointLineSeries(i).Visible).ToArray()
                      OptionMenu(frm, Params(frm), 6)
                      Choose(frm.mnuHideAllGroupCurves)
                      Assert.Equal({True, True, True, False, False, False}, bShown())
                      OptionMenu(frm, Params(frm), 6)
                      Choose(frm.mnuShowAllGroupCurves)
                      Assert.Equal({True, True, True, True, True, True}, bShown())
                      OptionMenu(frm, Params(frm), 6)
                      Choose(frm.mnuResetRecordingOffset)
                      Assert.Equal({1.0, 0.0}, {oWhole(0).Points(0).X, oWhole(3).Points(0).X})
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuResetAllRecordingOffsets)
                      Assert.Equal(0.0, oWhole(0).Points(0).X)
                  End Sub)
    End Sub

    ''' <summary>The parameter grid's menu saves the curves' settings into the curve file chosen.</summary>
    <Fact>
    Public Sub CurveFileHoldsTheCurvesSettings()
        Dim sCurves As String = Path.ChangeExtension(sFile, ".crv")
        RunViewer(Sub(frm)
                      OptionMenu(frm, Params(frm), 0)
                      Assert.Empty(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, sCurves), Sub() Choose(frm.mnuSaveCurveFile)))
                  End Sub)
        Dim sLines() As String = File.ReadAllLines(sCurves)
        Assert.Equal({"[Curve0]", "[Curve1]", "[Curve2]"}, sLines.Where(Function(s) s.StartsWith("[")).ToArray())
        Assert.Contains("Number=3", sLines)
        Assert.Contains("GraphMin=20", sLines)
    End Sub

    ''' <summary>The mouse moved to (and then right-clicked at) the X axis value fX on the Y value fY of Y axis lAxis in the main chart.</summary>
    Private Shared Function PointAt(frm As frmDBViewer, fX As Double, fY As Double, lAxis As Integer) As Point
        Dim pt As New Point(MainChart(frm).ViewXY.XAxes(0).ValueToCoord(fX, False), MainChart(frm).ViewXY.YAxes(lAxis).ValueToCoord(fY, False))
        Mouse(MainChart(frm), "OnMouseMove", MouseButtons.None, pt)
        Return pt
    End Function

    ''' <summary>The menu of what lies under the mouse at pt on the main chart (a curve or an annotation): a right click there.</summary>
    Private Shared Sub RightClick(frm As frmDBViewer, pt As Point)
        Mouse(MainChart(frm), "OnMouseUp", MouseButtons.Right, pt)
    End Sub

    ''' <summary>The mouse moved onto the box of the main chart's annotation lIndex, then a right click there.</summary>
    Private Shared Sub AnnotationMenu(frm As frmDBViewer, lIndex As Integer)
        Dim oAnno = MainChart(frm).ViewXY.Annotations(lIndex)
        Dim pt As Point = PointAt(frm, oAnno.TargetAxisValues.X, oAnno.TargetAxisValues.Y, oAnno.AssignYAxisIndex)
        pt.Offset(CInt(oAnno.LocationRelativeOffset.X), CInt(oAnno.LocationRelativeOffset.Y))
        Mouse(MainChart(frm), "OnMouseMove", MouseButtons.None, pt)
        RightClick(frm, pt)
    End Sub

    ''' <summary>
    ''' Annotations: the curve's menu (right click on the engine speed curve) adds one at the cursor
    ''' with the curve's value, the chart menu a data indicator listing every curve's value there;
    ''' the annotation's menu edits its text (the text window) and deletes it, and the indicator.
    ''' </summary>
    <Fact>
    Public Sub AnnotationsAreAddedEditedAndDeleted()
        RunViewer(Sub(frm)
                      Dim oAnnos = MainChart(frm).ViewXY.Annotations
                      Dim fX As Double = New Date(2024, 1, 2, 10, 0, 1).ToOADate() * 86400.0
                      RightClick(frm, PointAt(frm, fX, 1100, 0))
                      Choose(frm.mnuAddAnnotation)
                      Assert.Equal(2, oAnnos.Count)
                      Assert.Contains("1 Engine speed", oAnnos(1).Text)
                      Assert.InRange(Double.Parse(oAnnos(1).Text.Split("/"c).Last().Trim().Split(" "c)(0), Globalization.CultureInfo.InvariantCulture), 1099.0, 1101.0)
                      PointAt(frm, fX, 1100, 0)
                      ChartMenu(frm)
                      Choose(frm.mnuInsertDataIndicator)
                      Assert.Equal(3, oAnnos.Count)
                      Assert.Contains("3 Oil temp", oAnnos(2).Text)
                      Assert.Matches("3 Oil temp *= *85\.0", oAnnos(2).Text)

                      Assert.Empty(FileMenuTests.AsUser(Sub(f)
                                                            If Not TypeOf f Is frmTextInput Then Exit Sub
                                                            CType(f, frmTextInput).txtComment.Text = "pump check"
                                                            CType(f, frmTextInput).cmdOk.PerformClick()
                                                        End Sub, Sub()
                                                                     AnnotationMenu(frm, 1)
                                                                     Choose(frm.mnuEditAnnotation)
                                                                 End Sub))
                      Assert.Equal("pump check", oAnnos(1).Text)
                      AnnotationMenu(frm, 1)
                      Choose(frm.mnuDeleteAnnotation)
                      Assert.Equal(2, oAnnos.Count)
                      AnnotationMenu(frm, 1)
                      Choose(frm.mnuDeleteAnnotation)
                      Assert.Equal(1, oAnnos.Count)
                  End Sub)
    End Sub

    ''' <summary>
    ''' The chart menu's export of the shown data: at full resolution as .csv (a line per sample) and
    ''' as .recdb (a record database of the samples), in 1 s intervals as .rec (a line per second).
    ''' </summary>
    <Fact>
    Public Sub ExportWritesTheShownDataAsCsvRecAndRecdb()
        RunViewer(Sub(frm)
                      For Each oExport In {(frm.mnuExportFullResolution, ".csv"), (frm.mnuExportInterval1S, ".rec"), (frm.mnuExportFullResolution, ".export.recdb")}
                          ChartMenu(frm)
                          Assert.Empty(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, Path.ChangeExtension(sFile, oExport.Item2)), Sub() Choose(oExport.Item1)))
                      Next
                  End Sub)
        Dim sCsv() As String = File.ReadAllLines(Path.ChangeExtension(sFile, ".csv"))
        Assert.Equal("Time;Date;1 Engine speed;2 Switch;3 Oil temp", sCsv(0))
        Assert.Equal(83, sCsv.Count(Function(s) s <> ""))
        Assert.StartsWith("0.100;", sCsv(3))
        Assert.EndsWith(";1010;0;80.5", sCsv(3))
        Dim sRec() As String = File.ReadAllLines(Path.ChangeExtension(sFile, ".rec"))
        Dim lData As Integer = Array.IndexOf(sRec, "[Data]")
        Assert.Equal({"0.000", "1.000", "2.000", "3.000", "20.000", "21.000", "22.000", "23.000"}, sRec.Skip(lData + 1).Take(8).Select(Function(s) s.Split(ControlChars.Tab)(0)).ToArray())
        Assert.Equal("[TotalTime]", sRec(lData + 9))
        Assert.Equal(81L, Scalar("SELECT COUNT(*) FROM RecordData1", Path.ChangeExtension(sFile, ".export.recdb")))
        Assert.Equal("bench run", Scalar("SELECT Comment FROM RecordInfo", Path.ChangeExtension(sFile, ".export.recdb")))
    End Sub

    ''' <summary>
    ''' The chart menu's save section copies the shown range as a new recording into the open file,
    ''' and into a new file chosen, which the viewer then shows.
    ''' </summary>
    <Fact>
    Public Sub SectionIsSavedIntoTheOpenFileAndIntoANewFile()
        Dim sNew As String = Path.ChangeExtension(sFile, ".section.recdb")
        RunViewer(Sub(frm)
                      For Each sTarget As String In {sFile, sNew}
                          ChartMenu(frm)
                          Assert.Empty(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, sTarget), Sub() Choose(frm.mnuSaveSection)))
                      Next
                      Assert.Equal(sNew, CStr(Member(frm, "sRecorderFileName")).Replace("\", "/"))
                      Assert.Equal("bench run", CStr(frm.flxInfo(2, "Comment")))
                  End Sub)
        Assert.Equal(3L, Scalar("SELECT COUNT(*) FROM RecordInfo"))
        Assert.InRange(CLng(Scalar("SELECT COUNT(*) FROM RecordData3")), 75L, 81L)
        Assert.Equal("bench run", Scalar("SELECT Comment FROM RecordInfo", sNew))
        Assert.InRange(CLng(Scalar("SELECT COUNT(*) FROM RecordData1", sNew)), 75L, 81L)
    End Sub

    ''' <summary>The chart menu copies the report of the chart to the clipboard and shows it in the print window.</summary>
    <Fact>
    Public Sub ChartIsCopiedToTheClipboardAndPrinted()
        RunViewer(Sub(frm)
                      Clipboard.Clear()
                      ChartMenu(frm)
                      Choose(frm.mnuCopyToClipboard)
                      Assert.True(Clipboard.ContainsImage())
                      Dim sTexts As New List(Of String)
                      Assert.Empty(FileMenuTests.AsUser(Sub(f)
                                                            If Not TypeOf f Is frmPrint Then Exit Sub
                                                            Dim oDoc As C1.C1Preview.C1PrintDocument = GetType(frmPrint).GetField("oPrnDoc", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
                                                            sTexts.AddRange(oDoc.Body.Children.OfType(Of C1.C1Preview.RenderTable)().Select(Function(t) t.Cells(0, 0).Text))
                                                            f.Close()
                                                        End Sub, Sub()
                                                                     ChartMenu(frm)
                                                                     Choose(frm.mnuPrintCurve)
                                                                 End Sub))
                      Assert.Contains("bench run", sTexts)
                      Assert.Contains(sTexts, Function(s) s.StartsWith("1 Engine speed"))
                  End Sub)
    End Sub

    ''' <summary>Runs oOpen, oUser acting in the virtual data series window it opens (and closing it with OK).</summary>
    Private Shared Sub InSeriesWindow(oOpen As Action, oUser As Action(Of frmVirtualDataSeries))
        Assert.Empty(FileMenuTests.AsUser(Sub(f)
                                              If Not TypeOf f Is frmVirtualDataSeries Then Exit Sub
                                              oUser(CType(f, frmVirtualDataSeries))
                                              CType(f, frmVirtualDataSeries).cmdOk.PerformClick()
                                          End Sub, oOpen))
    End Sub

    ''' <summary>Clicks oItem of the formula box's menu (a right click in the box opens it).</summary>
    Private Shared Sub FormulaMenu(frm As frmVirtualDataSeries, oItem As ToolStripItem)
        Mouse(frm.txtFormula, "OnMouseDown", MouseButtons.Right, New Point(3, 3))
        Choose(CType(oItem, ToolStripMenuItem))
    End Sub

    ''' <summary>
    ''' Virtual data series: the parameter grid's menu adds one whose formula the user builds with
    ''' the formula menu (a condition on engine speed, the series itself, else not a number), so it
    ''' shows engine speed above 1200 rpm only; its menu renames it (edit), copies and deletes the copy.
    ''' </summary>
    <Fact>
    Public Sub VirtualDataSeriesAreAddedEditedCopiedAndDeleted()
        RunViewer(Sub(frm)
                      InSeriesWindow(Sub()
                                         OptionMenu(frm, Params(frm), 0)
                                         Choose(frm.mnuAddVirtualDataSeries)
                                     End Sub,
                                     Sub(f)
                                         f.txtFormula.Text = "[1 Engine speed]>1200"
                                         f.txtFormula.SelectAll()
                                         FormulaMenu(f, f.mnuInsertCondition)
                                         FormulaMenu(f, f.mnuInsertDataSeries.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "1 Engine speed"))
                                         f.txtFormula.SelectionStart = f.txtFormula.Text.Length - 2
                                         FormulaMenu(f, f.mnuNotANumber)
                                         Assert.Equal("(([1 Engine speed]>1200) ? ([1 Engine speed]) : (nan()))", f.txtFormula.Text)
                                     End Sub)
                      Assert.Equal(4, frm.sGraph.Length)
                      Assert.True(frm.sGraph(3).bIsVirtualSeries)
                      Dim fSpeed() As Double = Ys(frm, 0)
                      Assert.Equal(fSpeed.Select(Function(f) If(f > 1200, f, Double.NaN)).ToArray(), Ys(frm, 3))

                      InSeriesWindow(Sub()
                                         OptionMenu(frm, Params(frm), 5)
                                         Choose(frm.mnuEditVirtualDataSeries)
                                     End Sub,
                                     Sub(f)
                                         Enter(f.txtParName, "Speed high")
                                     End Sub)
                      Assert.Equal("Speed high", frm.sGraph(3).sName)
                      Assert.Equal("Speed high", Scalar("SELECT ParName FROM RecordParams1 WHERE ID = 4"))

                      InSeriesWindow(Sub()
                                         OptionMenu(frm, Params(frm), 5)
                                         Choose(frm.mnuCopyVirtualDataSeries)
                                     End Sub, Sub(f)
                                              End Sub)
                      Assert.Equal("Speed high-Copy", frm.sGraph(4).sName)
                      Assert.Equal(Ys(frm, 3), Ys(frm, 4))

                      Assert.Single(OnlineToolTests.AnswerBoxes(Nothing, Sub()
                                                                            OptionMenu(frm, Params(frm), 6)
                                                                            Choose(frm.mnuDeleteVirtualDataSeries)
                                                                        End Sub, "Yes"))
                      Assert.Equal({"Engine speed", "Switch", "Oil temp", "Speed high"}, frm.sGraph.Select(Function(g) g.sName).ToArray())
                  End Sub)
    End Sub

    ''' <summary>A virtual data series on a series whose name begins with digits (3 "2nd gear") is accepted and shows that series.</summary>
    <Fact>
    Public Sub VirtualDataSeriesOnASeriesNamedWithDigitsIsAccepted()
        Scalar("UPDATE RecordParams1 SET ParName = '2nd gear' WHERE ParNumber = 3")
        RunViewer(Sub(frm)
                      InSeriesWindow(Sub()
                                         OptionMenu(frm, Params(frm), 0)
                                         Choose(frm.mnuAddVirtualDataSeries)
                                     End Sub,
                                     Sub(f)
                                         FormulaMenu(f, f.mnuInsertDataSeries.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "3 2nd gear"))
                                         Assert.True(f.cmdOk.Enabled)
                                     End Sub)
                      Assert.Equal(Ys(frm, 2), Ys(frm, 3))
                  End Sub)
    End Sub

    ''' <summary>The views grid's menu deletes the view of the row chosen, here the second of two.</summary>
    <Fact>
    Public Sub DeleteViewRemovesTheChosenView()
        RunViewer(Sub(frm)
                      For Each sTimeBase As String In {"2", "3"}
                          Enter(frm.txtTimeBase, sTimeBase)
                          ChartMenu(frm)
                          Choose(frm.mnuAddView)
                      Next
                      OptionMenu(frm, frm.flxViews, 3)
                      Choose(frm.mnuDeleteView)
                      Assert.Equal(1L, Scalar("SELECT ID FROM ViewInfo"))
                  End Sub)
    End Sub

    ''' <summary>A comment edited with the recordings grid sorted (Id descending) goes into the row of its own recording.</summary>
    <Fact>
    Public Sub CommentGoesToItsRecordingsRowInASortedGrid()
        RunViewer(Sub(frm)
                      frm.flxInfo.Sort(SortFlags.Descending, frm.flxInfo.Cols("Id").Index)
                      frm.txtComment.Text = "bench run 2"
                      GetType(Control).GetMethod("OnMouseLeave", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.txtComment, {EventArgs.Empty})
                      Assert.Equal({"second run", "bench run 2"}, {2, 3}.Select(Function(r) CStr(frm.flxInfo(r, "Comment"))).ToArray())
                  End Sub)
    End Sub

    ''' <summary>Scale breaks switched off through the chart menu stay off for the next session.</summary>
    <Fact>
    Public Sub ScaleBreaksSwitchedOffAreSaved()
        RunViewer(Sub(frm)
                      ChartMenu(frm)
                      Choose(frm.mnuScaleBreaks)
                      frm.Close()
                      Assert.False(CBool(GetRegistry("DBViewer", "ShowScaleBreaks", True)))
                  End Sub)
    End Sub

    ''' <summary>
    ''' A section of a range the user zoomed out (mouse wheel) past the recording's end is saved with
    ''' the rows up to its end (the last 2 s shown, zoomed out around their middle: 21.65 to 24.15 s).
    ''' </summary>
    <Fact>
    Public Sub SectionPastTheEndHoldsTheRowsToTheEnd()
        RunViewer(Sub(frm)
                      Enter(frm.txtTimeBase, "2")
                      frm.dtPicker.Value = New Date(2024, 1, 2, 10, 0, 22)
                      Dim oChart As LightningChart = MainChart(frm)
                      GetType(Control).GetMethod("OnMouseWheel", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oChart, {New MouseEventArgs(MouseButtons.None, 0, oChart.Width \ 2, oChart.Height \ 2, -120)})
                      Dim oWatch As Stopwatch = Stopwatch.StartNew()
                      Do While CType(Member(frm, "tmrZoom"), Timer).Enabled AndAlso oWatch.ElapsedMilliseconds < 5000
                          Application.DoEvents()
                      Loop
                      Assert.True(oChart.ViewXY.XAxes(0).Maximum > New Date(2024, 1, 2, 10, 0, 23, 900).ToOADate() * 86400.0)
                      ChartMenu(frm)
                      Assert.Empty(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, sFile), Sub() Choose(frm.mnuSaveSection)))
                  End Sub)
        Assert.InRange(CLng(Scalar("SELECT COUNT(*) FROM RecordData3")), 20L, 26L)
    End Sub

    ''' <summary>A view saved after the first recording was deleted belongs to the recording shown (its Id 2) and lists its start as a date.</summary>
    <Fact>
    Public Sub ViewAfterARecordingWasDeletedKeepsItsRecording()
        RunViewer(Sub(frm)
                      OnlineToolTests.AnswerBoxes(Nothing, Sub()
                                                               OptionMenu(frm, frm.flxInfo, 2)
                                                               Choose(frm.mnuDeleteCurveInfo)
                                                           End Sub, "Yes")
                      ChartMenu(frm)
                      Choose(frm.mnuAddView)
                      Assert.Equal(2L, Scalar("SELECT RecordID FROM ViewInfo"))
                      Assert.DoesNotContain(" s", CStr(frm.flxViews(2, "DisplayStart")))
                  End Sub)
    End Sub

    ''' <summary>
    ''' Browse with two record databases chosen merges them into the file named next: the test's
    ''' recording, then an older one (its RecordInfo without TimeOffset) whose name holds an apostrophe.
    ''' </summary>
    <Fact>
    Public Sub OlderRecordingWithAnApostropheInItsNameIsMerged()
        Dim sOld As String = Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(sFile) & " O'Brien.recdb")
        Dim sMerged As String = Path.ChangeExtension(sFile, ".merged.recdb")
        File.Copy(sFile, sOld)
        Scalar("ALTER TABLE RecordInfo DROP COLUMN TimeOffset", sOld)
        Dim sNames As New Queue(Of String)({"""" & sFile & """ """ & sOld & """", sMerged})
        RunViewer(Sub(frm)
                      frm.dtDockingTab.SelectedTab = frm.dtabRecording
                      Assert.Empty(FileMenuTests.AsUser(Sub(f) If f.GetType().Name = "DialogForm" Then FileMenuTests.EnterFileName(f, sNames.Dequeue()),
                                                        AddressOf frm.cmdBrowse.PerformClick))
                  End Sub)
        Assert.Equal(4L, Scalar("SELECT COUNT(*) FROM RecordInfo", sMerged))
        Assert.EndsWith("O'Brien.recdb", CStr(Scalar("SELECT Comment FROM RecordInfo WHERE ID = 4", sMerged)))
    End Sub

    ''' <summary>
    ''' A temperature data logger file (CSV import) with fractional seconds, converted where the decimal
    ''' separator is a comma: its first sample lies at 0 s, the next 0.5 s later.
    ''' </summary>
    <Fact>
    Public Sub DataLoggerCsvOnACommaCultureStartsAtZero()
        Dim sCsv As String = Path.ChangeExtension(sFile, ".csv")
        Dim sTarget As String = Path.ChangeExtension(sFile, ".csv.recdb")
        File.WriteAllLines(sCsv, {"Logger", "", "", "Start;02.01.2024 10:00:00", "Time;Temp", "0:00:00:01,5;20,5", "0:00:00:02,0;21,0"})
        Dim oCulture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        sFileDlg(34).sPath = Path.GetTempPath() : sFileDlg(34).sFileName = Path.GetFileName(sCsv)
        sFileDlg(31).sPath = Path.GetTempPath() : sFileDlg(31).sFileName = Path.GetFileName(sTarget)
        vGlobalHandOver = {False, True, eCsvImportModes.eNiemetzDataLogger}
        Try
            Assert.Equal(-1S, modWait.DoConvertCSVToDB())
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = oCulture
            Array.Clear(sFileDlg, 34, 1) : Array.Clear(sFileDlg, 31, 1)
        End Try
        Assert.Equal({0.0, 0.5}, {CDbl(Scalar("SELECT MIN(TimeStamp) FROM RecordData1", sTarget)), CDbl(Scalar("SELECT MAX(TimeStamp) FROM RecordData1", sTarget))})
    End Sub

    ''' <summary>A recording exported as .recdb opens in the viewer again with its curves at their real date.</summary>
    <Fact>
    Public Sub ExportedRecdbOpensAtItsRealDate()
        Dim sExport As String = Path.ChangeExtension(sFile, ".export.recdb")
        RunViewer(Sub(frm)
                      ChartMenu(frm)
                      Assert.Empty(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, sExport), Sub() Choose(frm.mnuExportFullResolution)))
                      frm.dtDockingTab.SelectedTab = frm.dtabRecording
                      Assert.Empty(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, sExport), AddressOf frm.cmdBrowse.PerformClick))
                      Assert.Equal(New Date(2024, 1, 2, 10, 0, 0).ToOADate() * 86400.0, MainChart(frm).ViewXY.PointLineSeries(0).Points(0).X, 3)
                  End Sub)
    End Sub

    ''' <summary>
    ''' A .recdb export that fails (only a virtual data series shown, so no data column) leaves the
    ''' recording open: a view is then added to it.
    ''' </summary>
    <Fact>
    Public Sub FailedRecdbExportKeepsTheRecordingOpen()
        Dim sExport As String = Path.ChangeExtension(sFile, ".export.recdb")
        RunViewer(Sub(frm)
                      InSeriesWindow(Sub()
                                         OptionMenu(frm, Params(frm), 0)
                                         Choose(frm.mnuAddVirtualDataSeries)
                                     End Sub,
                                     Sub(f) FormulaMenu(f, f.mnuInsertDataSeries.DropDownItems.Cast(Of ToolStripItem)().First(Function(i) i.Text = "1 Engine speed")))
                      OptionMenu(frm, Params(frm), 0)
                      Choose(frm.mnuHideAllCurves)
                      Dim rc As Rectangle = Params(frm).GetCellRect(5, Params(frm).Cols("Visible").Index)
                      Mouse(Params(frm), "OnMouseDown", MouseButtons.Left, New Point(rc.X + rc.Width \ 2, rc.Y + rc.Height \ 2))
                      ChartMenu(frm)
                      Assert.Single(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, sExport), Sub() Choose(frm.mnuExportFullResolution)))
                      ChartMenu(frm)
                      Choose(frm.mnuAddView)
                  End Sub)
        Assert.Equal(1L, Scalar("SELECT COUNT(*) FROM ViewInfo"))
    End Sub

End Class
