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
    ''' is noted, closed and fails the test; the windows opened are closed.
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
                                  For Each frm As Form In gfrmMain.MdiChildren
                                      frm.Close()
                                  Next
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
            Assert.True(flx.StartEditing(r, 1))
            flx.Editor.Text = CStr(lNumbers(r - 1))
            flx.Editor.GetType().GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(flx.Editor, {New KeyEventArgs(Keys.Enter)})
        Next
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
                    Dim oChart As Control = frm.Controls.Find("Chrt3D", True)(0)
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

    ''' <summary>Ventilstrom: the main loop draws one injection's current from the unit (supply voltage over 1.5 ohm).</summary>
    <Fact>
    Public Sub ValveCurrentDrawsTheUnitsInjectionCurrent()
        RunMenu(oOnline, Function() gfrmMain.MenuItemMVCurrent,
                Sub()
                    With gfrmMVCurrent.chaGraph.ChartGroups(0).ChartData(0)
                        ' a pass may find the unit's answer not yet there: the next pass reads it
                        For i As Integer = 1 To 20
                            Tick(gfrmMain.MainTimer)
                            If .PointData.Length = 200 Then Exit For
                        Next
                        Assert.Equal(200, .PointData.Length)
                        Assert.InRange(Enumerable.Range(0, 200).Max(Function(i) CDbl(.Y(i))), 15.5, 17.0)
                    End With
                End Sub)
    End Sub

End Class
