Imports System.Reflection
Imports FenneVik

''' <summary>
''' The Grafik menu's windows on the device stand-in (connected as OnlineToolTests does), each
''' opened by its menu item in the main window and driven by the main loop or its own timer.
''' </summary>
Public Class GraphTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>
    ''' Online on oOnline's unit (RunOnline) with the main window on screen, as its MDI children
    ''' need: without the program start its Load runs, but with the desktop font, level and full
    ''' access Sub Main and the Load set. The item oMenu is clicked, then oTest runs; a message box
    ''' is noted, closed and fails the test; the windows opened are closed (a box they ask on
    ''' closing, as after a failed test, is closed too, so the test ends).
    ''' </summary>
    Friend Shared Sub RunMenu(ByVal oOnline As OnlineToolTests, ByVal oMenu As Func(Of ToolStripMenuItem), ByVal oTest As Action, ByVal ParamArray lStale() As Integer)
        oOnline.RunOnline(Sub()
                              sDesktopFont.sName = sFontMSSansSerif
                              sDesktopFont.wSize = 8
                              wAktLevel = GetMaxLevel(wDongleAccessMode)
                              bFenneVikFullAccess = True
                              GetParameterAccess(False)
                              ' No parameter lists here, so the main loop updates none of their measurements
                              ' (a test that read the settings with LoadIniFile left that on).
                              bUpdateMeasurements = False
                              DashboardSaveTests.ShowMain(gfrmMain)
                              Try
                                  Assert.Empty(OnlineToolTests.AnswerBoxes(Nothing, Sub()
                                                                                        oMenu().PerformClick()
                                                                                        oTest()
                                                                                    End Sub))
                              Finally
                                  OnlineToolTests.AnswerBoxes(Nothing, Sub()
                                                                           For Each frm As Form In gfrmMain.MdiChildren
                                                                               frm.Close()
                                                                           Next
                                                                       End Sub)
                                  sDesktopFont = Nothing
                                  wAktLevel = 0
                                  bFenneVikFullAccess = False
                                  GetParameterAccess(False)
                              End Try
                          End Sub, lStale)
    End Sub

    ''' <summary>One tick of oTimer (frmMain.MainTimer: one pass of the program's main loop).</summary>
    Private Shared Sub Tick(ByVal oTimer As Timer)
        GetType(Timer).GetMethod("OnTick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oTimer, {EventArgs.Empty})
    End Sub

    ''' <summary>Types the numbers into the Number column of the graph's curve rows (Enter in the grid's editor).</summary>
    Private Shared Sub EnterNumbers(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal ParamArray lNumbers() As Integer)
        For r As Integer = 1 To lNumbers.Length
            EnterCell(flx, r, 1, CStr(lNumbers(r - 1)))
        Next
    End Sub

    ''' <summary>Types sText into cell r, lCol of the grid and presses Enter in its editor.</summary>
    Private Shared Sub EnterCell(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal r As Integer, ByVal lCol As Integer, ByVal sText As String)
        Assert.True(flx.StartEditing(r, lCol))
        flx.Editor.Text = sText
        flx.Editor.GetType().GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(flx.Editor, {New KeyEventArgs(Keys.Enter)})
    End Sub

    ''' <summary>Column lCol of the grid's first lRows rows.</summary>
    Private Shared Function Column(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal lCol As Integer, ByVal lRows As Integer) As String()
        Return Enumerable.Range(1, lRows).Select(Function(r) CStr(flx(r, lCol))).ToArray()
    End Function

    ''' <summary>
    ''' Zeitgrafik: a curve typed into the grid shows the unit's value as the graph runs. Clear
    ''' starts a stopped graph online and keeps a running one (curves a former session saved start
    ''' at opening).
    ''' </summary>
    <Fact>
    Public Sub TimeGraphShowsTheUnitsValueOfItsCurve()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikT,
                Sub()
                    EnterNumbers(gfrmGraphT.FlxParams, 1)
                    gfrmGraphT.cmdClear.PerformClick()
                    Tick(gfrmMain.MainTimer)
                    Assert.Equal({"1500.0"}, Column(gfrmGraphT.FlxParams, frmGraphT.eFlxGrid1.eValue, 1))
                End Sub, 1)
    End Sub

    ''' <summary>X-Y-Grafik: the X and the Y curve typed in show the unit's values as the graph runs (Clear as above).</summary>
    <Fact>
    Public Sub XYGraphShowsTheUnitsValuesOfItsCurves()
        RunMenu(oOnline, Function() gfrmMain.MenuItemGrafikX,
                Sub()
                    EnterNumbers(gfrmGraphX.FlxParams, 1, 3)
                    gfrmGraphX.cmdClear.PerformClick()
                    Tick(gfrmMain.MainTimer)
                    Assert.Equal({"1500.0", "24.50"}, Column(gfrmGraphX.FlxParams, frmGraphX.eColNameGraphParams.Value, 2))
                End Sub, 1, 3)
    End Sub

    ''' <summary>Übersicht: its timer shows the unit's sensor inputs (from the unit's in/out list).</summary>
    <Fact>
    Public Sub OverviewShowsTheUnitsSensorInputs()
        RunMenu(oOnline, Function() gfrmMain.MenuItemOverview,
                Sub()
                    ' the first tick starts the read, the second shows what it read
                    Tick(gfrmOverview.tmrOverview)
                    Tick(gfrmOverview.tmrOverview)
                    Assert.Equal({"Analog input 1", "2.180"}, {gfrmOverview.panSensorName(0).Caption, gfrmOverview.panSensorValue(0).Caption})
                    Assert.Equal({"PWM input 1", "42.5"}, {gfrmOverview.panSensorName(2).Caption, gfrmOverview.panSensorValue(2).Caption})
                End Sub, 3560, 3570)
    End Sub

    ''' <summary>The X and the Y values of the curve the window draws (series 1 of group 1).</summary>
    Private Shared Function CurvePoints(ByVal frm As frmCurve) As Double()()
        With frm.chaCurve.ChartGroups(1).ChartData(1)
            Return {Enumerable.Range(0, .PointData.Length).Select(Function(i) CDbl(.X(i))).ToArray(), Enumerable.Range(0, .PointData.Length).Select(Function(i) CDbl(.Y(i))).ToArray()}
        End With
    End Function

    ''' <summary>Kennlinie: the fuel limit curve's points are the unit's curve parameters.</summary>
    <Fact>
    Public Sub CurveShowsTheUnitsCurveParameters()
        RunMenu(oOnline, Function() gfrmMain.MenuItemCurve,
                Sub() Assert.Equal({New Double() {800, 1000, 1200, 1500, 1800, 2100}, New Double() {30, 55, 75, 90, 95, 95}}, CurvePoints(frm2DCurve(0))),
                4400, 4401, 4402, 4403, 4404, 4405, 4410, 4411, 4412, 4413, 4414, 4415)
    End Sub

    ''' <summary>
    ''' Kennlinie > Einfügen, the 800 rpm column selected: the new point lies halfway to the next
    ''' one (the questions of the linked curve and of the last point lost taken as Yes, as in
    ''' command mode), and Send writes it to the unit (which gets its curve back after).
    ''' </summary>
    <Fact>
    Public Sub CurveInsertPutsThePointHalfwayToTheNextAndSendsIt()
        Dim lNumbers() As Integer = {4401, 4402, 4403, 4404, 4405, 4411, 4412, 4413, 4414, 4415}
        RunMenu(oOnline, Function() gfrmMain.MenuItemCurve,
                Sub()
                    Dim fOld() As Double = lNumbers.Select(Function(l) OnlineToolTests.UnitValue(l)).ToArray()
                    bInCommandMode = True
                    Try
                        With frm2DCurve(0)
                            .cmdEditValues.PerformClick()
                            .FlxGrd.Select(1, 1)
                            .cmdInsert.PerformClick()
                            .cmdSendData.PerformClick()
                        End With
                        Assert.Equal({New Double() {800, 900, 1000, 1200, 1500, 1800}, New Double() {30, 42.5, 55, 75, 90, 95}}, CurvePoints(frm2DCurve(0)))
                        Assert.Equal({900.0, 1000.0, 42.5, 55.0}, {4401, 4402, 4411, 4412}.Select(Function(l) OnlineToolTests.UnitValue(l)))
                    Finally
                        bInCommandMode = False
                        For i As Integer = 0 To lNumbers.Length - 1
                            SetValue(lNumbers(i), fOld(i))
                        Next
                    End Try
                End Sub)
    End Sub

    ''' <summary>The 3D chart of the Kennfeld window.</summary>
    Private Shared Function MapChart() As C1.Win.C1Chart3D.C1Chart3D
        Return CType(frm3DMap(0).Controls.Find("Chrt3D", True)(0), C1.Win.C1Chart3D.C1Chart3D)
    End Function

    ''' <summary>The pixels of oControl as it draws itself, counted where bCount holds.</summary>
    Private Shared Function Pixels(ByVal oControl As Control, ByVal bCount As Func(Of Drawing.Color, Boolean)) As Integer
        Using oBitmap As New Drawing.Bitmap(oControl.Width, oControl.Height)
            oControl.DrawToBitmap(oBitmap, New Drawing.Rectangle(0, 0, oBitmap.Width, oBitmap.Height))
            Return (From x In Enumerable.Range(0, oBitmap.Width) From y In Enumerable.Range(0, oBitmap.Height) Where bCount(oBitmap.GetPixel(x, y))).Count()
        End Using
    End Function

    ''' <summary>
    ''' Kennfeld: Gittermodus draws the map as the mesh of its grid lines instead of the filled
    ''' surface; Eckpunkte marks its used points (7 x 7 pixels each): 3 x 2, as the row at the
    ''' load's largest value counts as free (GetUsedPointsY).
    ''' </summary>
    <Fact>
    Public Sub MapGridModeDrawsTheMeshAndCornerPointsMarkThePoints()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMap,
                Sub()
                    Dim frm As frmMap = frm3DMap(0)
                    Dim oChart As Control = MapChart()
                    Dim bWhite As Func(Of Drawing.Color, Boolean) = Function(c) c.ToArgb() = Drawing.Color.White.ToArgb()
                    Dim bBlack As Func(Of Drawing.Color, Boolean) = Function(c) c.ToArgb() = Drawing.Color.Black.ToArgb()
                    Dim lFilled As Integer = Pixels(oChart, bWhite)
                    frm.chkGridMode.CheckState = CheckState.Checked
                    Assert.InRange(Pixels(oChart, bWhite) - lFilled, oChart.Width * oChart.Height \ 3, Integer.MaxValue)
                    frm.chkGridMode.CheckState = CheckState.Unchecked
                    Assert.Equal(0, Pixels(oChart, bBlack))
                    frm.chkCornerPoints.CheckState = CheckState.Checked
                    Assert.Equal(6 * 49, Pixels(oChart, bBlack))
                    frm.chkCornerPoints.CheckState = CheckState.Unchecked
                End Sub)
    End Sub

    ''' <summary>Kennlinie after Regler > Zugriff took full access away: the points show, greyed and locked.</summary>
    <Fact>
    Public Sub CurveWithoutFullAccessShowsItsPointsLocked()
        RunMenu(oOnline, Function()
                             bFenneVikFullAccess = False
                             GetParameterAccess(False)
                             Return gfrmMain.MenuItemCurve
                         End Function,
                Sub()
                    Assert.Equal(800.0, CurvePoints(frm2DCurve(0))(0)(0))
                    Assert.Equal(Drawing.Color.Gray, frm2DCurve(0).FlxGrd.GetCellStyle(1, 1).ForeColor)
                End Sub, 4400, 4410)
    End Sub

    ''' <summary>
    ''' Kennlinie: the curve chosen in the list shows the unit's points; Delete Line (the second
    ''' point selected in the table) takes that point out, Back to Old Value brings the unit's
    ''' points back. The first curve is chosen again after (the window keeps it for its next start).
    ''' </summary>
    <Fact>
    Public Sub CurveSelectDeleteAndReloadShowTheChosenCurve()
        RunMenu(oOnline, Function() gfrmMain.MenuItemCurve,
                Sub()
                    Dim fPoints()() As Double = {New Double() {0.5, 1.833, 3.167, 4.5}, New Double() {0, 3.33, 6.67, 10}}
                    With frm2DCurve(0)
                        .cmbCurve.SelectedIndex = .cmbCurve.FindStringExact("Analog input 1 linearisation")
                        Assert.Equal(fPoints, CurvePoints(frm2DCurve(0)))
                        .cmdEditValues.PerformClick()
                        .FlxGrd.Select(1, 2)
                        .cmdDelete.PerformClick()
                        Assert.Equal({New Double() {0.5, 3.167, 4.5}, New Double() {0, 6.67, 10}}, CurvePoints(frm2DCurve(0)))
                        .cmdReload.PerformClick()
                        Assert.Equal(fPoints, CurvePoints(frm2DCurve(0)))
                        .cmbCurve.SelectedIndex = .cmbCurve.FindStringExact("Fuel limit curve")
                    End With
                End Sub)
    End Sub

    ''' <summary>Kennlinie, Anzeige-Stil: each style chosen sets the chart type of the curve (the first style again after).</summary>
    <Fact>
    Public Sub CurveStyleSetsTheChartType()
        RunMenu(oOnline, Function() gfrmMain.MenuItemCurve,
                Sub()
                    With frm2DCurve(0)
                        Dim oTypes As New List(Of (C1.Win.C1Chart.Chart2DTypeEnum, Boolean))
                        For i As Integer = .cmbGraphikStyle.Items.Count - 1 To 0 Step -1
                            .cmbGraphikStyle.SelectedIndex = i
                            oTypes.Add((.chaCurve.ChartGroups(1).ChartType, .chaCurve.ChartGroups(1).Use3D))
                        Next
                        ' the styles listed: step, 2D bars, 3D bars
                        Assert.Equal({(C1.Win.C1Chart.Chart2DTypeEnum.Bar, True), (C1.Win.C1Chart.Chart2DTypeEnum.Bar, False), (C1.Win.C1Chart.Chart2DTypeEnum.Step, False)}, oTypes)
                    End With
                End Sub)
    End Sub

    ''' <summary>
    ''' Kennlinie and Kennfeld, Daten direkt an Regler: a value typed into the table reaches the unit
    ''' at once, without Send (the unit gets its value back after).
    ''' </summary>
    <Fact>
    Public Sub CurveAndMapDirectToUnitSendEachTypedValue()
        For Each oCase In {(Function() gfrmMain.MenuItemCurve, 4411, 2, 2), (Function() gfrmMain.MenuItemMap, 4460, 1, 1)}
            RunMenu(oOnline, oCase.Item1,
                    Sub()
                        Dim frm As Form = gfrmMain.MdiChildren.First(Function(f) TypeOf f Is frmCurve Or TypeOf f Is frmMap)
                        Dim fOld As Double = OnlineToolTests.UnitValue(oCase.Item2)
                        Try
                            CType(frm.Controls.Find("cmdEditValues", True)(0), Button).PerformClick()
                            CType(frm.Controls.Find("chkDirectToGovernor", True)(0), CheckBox).CheckState = CheckState.Checked
                            EnterCell(CType(frm.Controls.Find("FlxGrd", True)(0), C1.Win.C1FlexGrid.C1FlexGrid), oCase.Item3, oCase.Item4, "12.5")
                            Assert.Equal(12.5, OnlineToolTests.UnitValue(oCase.Item2))
                        Finally
                            SetValue(oCase.Item2, fOld)
                        End Try
                    End Sub)
        Next
    End Sub

    ''' <summary>
    ''' Kennfeld: the map chosen in the list fills the table with the unit's values (the first map
    ''' chosen again after, as the window keeps it for its next start).
    ''' </summary>
    <Fact>
    Public Sub MapSelectShowsTheChosenMapsValues()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMap,
                Sub()
                    With frm3DMap(0)
                        .cmbMap.SelectedIndex = .cmbMap.FindStringExact("Injection timing corners")
                        Assert.Equal({"800", "2000", "8.0", "13.0", "10.0", "19.0"}, {.FlxGrd(0, 1), .FlxGrd(0, 2), .FlxGrd(1, 1), .FlxGrd(1, 2), .FlxGrd(2, 1), .FlxGrd(2, 2)}.Select(Function(o) CStr(o)))
                        Assert.Equal(3, .FlxGrd.Cols.Count)
                        .cmbMap.SelectedIndex = .cmbMap.FindStringExact("Injection timing map")
                        Assert.Equal(4, .FlxGrd.Cols.Count)
                    End With
                End Sub)
    End Sub

    ''' <summary>
    ''' Kennfeld toolbar: the rotation buttons turn the view 2 degrees, Rotate turns it on the
    ''' window's timer until pressed again (printing locked meanwhile), Default brings the first
    ''' view back; a level entry of the contour menus zones the map in its number of levels, the
    ''' contour menu's first entry takes the zones off.
    ''' </summary>
    <Fact>
    Public Sub MapToolbarRotatesAndSetsTheContour()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMap,
                Sub()
                    Dim oChart As C1.Win.C1Chart3D.C1Chart3D = MapChart()
                    Dim tlb As ToolBar = CType(frm3DMap(0).Controls.Find("tlbChart", True)(0), ToolBar)
                    Dim oPress As Action(Of Integer) = Sub(i) GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tlb, {New ToolBarButtonClickEventArgs(tlb.Buttons(i))})
                    With oChart.ChartArea.View
                        oPress(2)
                        oPress(5)
                        Assert.Equal({150.0, 81.0}, {.RotationZ, .RotationX})
                        oPress(8)
                        Assert.False(frm3DMap(0).cmdPrint.Enabled)
                        Dim oWatch As Stopwatch = Stopwatch.StartNew()
                        Do While .RotationZ = 150 And oWatch.ElapsedMilliseconds < 5000
                            Application.DoEvents()
                        Loop
                        oPress(8)
                        Assert.True(frm3DMap(0).cmdPrint.Enabled)
                        Dim fStopped As Double = .RotationZ
                        Assert.InRange(fStopped, 0.0, 148.0)
                        oPress(0)
                        Assert.Equal({148.0, 79.0}, {.RotationZ, .RotationX})
                    End With
                    With oChart.ChartGroups(0).Contour
                        tlb.Buttons(11).DropDownMenu.MenuItems(2).PerformClick()
                        Assert.Equal((True, 20), (.IsZoned, .NumLevels))
                        tlb.Buttons(10).DropDownMenu.MenuItems(0).PerformClick()
                        Assert.False(.IsZoned)
                    End With
                End Sub)
    End Sub

    ''' <summary>Messkennlinie: the measured fuel curve shows the unit's measurement at each speed point.</summary>
    <Fact>
    Public Sub MeasuredCurveShowsTheUnitsMeasurements()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMeasCurve,
                Sub() Assert.Equal({18.0, 42, 61, 76, 84, 87}, CurvePoints(frm2DCurve(1))(1)),
                3620, 3621, 3622, 3623, 3624, 3625)
    End Sub

    ''' <summary>Messkennfeld: the exhaust temperature map's grid holds the unit's measurements.</summary>
    <Fact>
    Public Sub MeasuredMapShowsTheUnitsMeasurements()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMeasMap,
                Sub()
                    With frm3DMap(1).FlxGrd
                        Assert.Equal({"320.0", "390.0", "460.0", "540.0"}, {.Item(1, 1), .Item(1, 2), .Item(2, 1), .Item(2, 2)}.Select(Function(o) CStr(o)).ToArray())
                    End With
                End Sub, 3700, 3701, 3702, 3703)
    End Sub

    ''' <summary>
    ''' Passes of the program's main loop (frmMain.MainTimer) until bDone, at most 20: a pass may
    ''' find the unit's answer not yet there, the next pass reads it.
    ''' </summary>
    Private Shared Sub TickUntil(ByVal bDone As Func(Of Boolean))
        For i As Integer = 1 To 20
            Tick(gfrmMain.MainTimer)
            If bDone() Then Exit For
        Next
    End Sub

    ''' <summary>Ventilstrom: the main loop draws one injection's current from the unit (supply voltage over 1.5 ohm).</summary>
    <Fact>
    Public Sub ValveCurrentDrawsTheUnitsInjectionCurrent()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMVCurrent,
                Sub()
                    With gfrmMVCurrent.chaGraph.ChartGroups(0).ChartData(0)
                        TickUntil(Function() .PointData.Length = 200)
                        Assert.Equal(200, .PointData.Length)
                        Assert.InRange(Enumerable.Range(0, 200).Max(Function(i) CDbl(.Y(i))), 15.5, 17.0)
                    End With
                End Sub)
    End Sub

    ''' <summary>
    ''' Ventilstrom, on a drawn injection: Referenz keeps a copy of the curve; Gradient draws its
    ''' slope (dI/dt between neighbouring samples) on the right axis; Einspritzwerte and Timing
    ''' show their series, the timing mark at the unit's fly time of bank A cylinder 1 (5510);
    ''' unchecked, each hides its series again. Auflösung 4 asks the unit for sample steps of 20 µs
    ''' times 5, which the next injection drawn shows (the resolution set back after).
    ''' </summary>
    <Fact>
    Public Sub ValveCurrentShowsReferenceGradientInjectValuesTimingAndResolution()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMVCurrent,
                Sub()
                    With gfrmMVCurrent
                        Dim oCurve As C1.Win.C1Chart.ChartDataSeries = .chaGraph.ChartGroups(0).ChartData(0)
                        TickUntil(Function() oCurve.PointData.Length = 200)
                        Dim fY() As Double = Enumerable.Range(0, 200).Select(Function(i) CDbl(oCurve.Y(i))).ToArray()
                        For Each oBox As CheckBox In {.chkShowReference, .chkCurrentGradient, .chkShowInjectValues, .chkShowTiming}
                            oBox.CheckState = CheckState.Checked
                        Next
                        With .chaGraph.ChartGroups(0).ChartData(5)
                            Assert.Equal(fY, Enumerable.Range(0, .PointData.Length).Select(Function(i) CDbl(.Y(i))))
                        End With
                        With .chaGraph.ChartGroups(1).ChartData(0)
                            Assert.Equal(199, .PointData.Length)
                            Assert.Equal((fY(1) - fY(0)) / (CDbl(oCurve.X(1)) - CDbl(oCurve.X(0))), CDbl(.Y(0)), 6)
                        End With
                        Assert.Equal(1.2, CDbl(.chaGraph.ChartGroups(0).ChartData(4).X(0)))
                        Dim oShown() As C1.Win.C1Chart.ChartDataSeries = {.chaGraph.ChartGroups(0).ChartData(1), .chaGraph.ChartGroups(0).ChartData(4), .chaGraph.ChartGroups(0).ChartData(5), .chaGraph.ChartGroups(1).ChartData(0)}
                        Assert.All(oShown, Sub(s) Assert.Equal(C1.Win.C1Chart.SeriesDisplayEnum.Show, s.Display))
                        For Each oBox As CheckBox In {.chkShowReference, .chkCurrentGradient, .chkShowInjectValues, .chkShowTiming}
                            oBox.CheckState = CheckState.Unchecked
                        Next
                        Assert.All(oShown, Sub(s) Assert.Equal(C1.Win.C1Chart.SeriesDisplayEnum.Hide, s.Display))
                        Dim lOld As Decimal = .udSampleResolution.Value
                        Try
                            .udSampleResolution.Value = 4
                            TickUntil(Function() CDbl(oCurve.X(1)) = 0.1)
                            Assert.Equal(0.1, CDbl(oCurve.X(1)))
                        Finally
                            .udSampleResolution.Value = lOld
                        End Try
                    End With
                End Sub)
    End Sub

End Class
