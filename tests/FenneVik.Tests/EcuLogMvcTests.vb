Imports System.Reflection
Imports FenneVik

''' <summary>
''' The ECU test's log file as a script run writes it, and Grafik > Magnetventile: the valve bars
''' as PaintBank hands them to the chart, and online on the device stand-in (as OnlineToolTests).
''' </summary>
Public Class EcuLogMvcTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>
    ''' Options > ECU Test: a script opened and run (Run on the toolbar, then tmrEcuTest's ticks) writes its log
    ''' buffer at EndTest into the file SetLogFile names. Boxes are off (command mode), so a failed
    ''' write shows in the file, not in a box the test would wait on.
    ''' </summary>
    <Fact>
    Public Sub ScriptRunWritesItsLogFile()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sDir)
        File.WriteAllLines(Path.Combine(sDir, "test.txt"), {"SetLogFile(""x.log"")", "BeginTest(""Log test"")", "EndTest()"})
        bInCommandMode = True
        gfrmMain = New frmMain()
        gfrmEcuTest = New frmEcuTest()
        Try
            gfrmEcuTest.Show()
            GetType(frmEcuTest).GetMethod("OpenTestFile", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(gfrmEcuTest, {Path.Combine(sDir, "test.txt")})
            ' A click on the toolbar's Run button (Mono's PerformClick does not raise ItemClicked).
            GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(gfrmEcuTest.mbrMain, {New ToolStripItemClickedEventArgs(gfrmEcuTest.btnRun)})
            Do While bTestRunning
                gfrmMain.tmrEcuTest.Enabled = False
                gfrmMain.tmrEcuTesttick()
            Loop
            Dim sLog As String = File.ReadAllText(Path.Combine(sDir, "x.log"))
            Assert.Contains("Test started: Log test", sLog)
            Assert.Contains("Test finished.", sLog)
        Finally
            gfrmEcuTest.Close()
            gfrmEcuTest.Dispose()
            gfrmMain.Dispose()
            gfrmMain = Nothing
            bInCommandMode = False
            sLogFile = ""
            Directory.Delete(sDir, True)
        End Try
    End Sub

    ''' <summary>
    ''' Grafik > Magnetventile online: a bank B cylinder button shows that cylinder's begin and
    ''' period corrections as the unit holds them (bank B cylinder 3: 5526, 5536).
    ''' </summary>
    <Fact>
    Public Sub MvcBankBButtonShowsThatCylindersCorrections()
        GraphTests.RunMenu(oOnline, Function() gfrmMain.MenuItemMVC,
                           Sub()
                               ' the buttons take their place when the window is drawn (cmdPos)
                               Application.DoEvents()
                               gfrmMVC.cmdBankB(2).PerformClick()
                               Assert.Equal({"1.5", "-1.0"}, {gfrmMVC.txtBeginCorrZ(0).Text, gfrmMVC.txtPeriodCorrZ(0).Text})
                           End Sub, 5526, 5536)
    End Sub

    ''' <summary>
    ''' Grafik > Magnetventile online, masks: the mask box writes the unit's mask switch and shows
    ''' the cylinder boxes; a cylinder box checked writes its bit into its bank's mask (bank A
    ''' cylinder 2: bit 1 of 5542, bank B cylinder 3: bit 2 of 5543), unchecked takes it out;
    ''' the window reopened shows the mask switch as the unit holds it.
    ''' </summary>
    <Fact>
    Public Sub MvcMasksWriteTheCylinderBitsToTheUnit()
        GraphTests.RunMenu(oOnline, Function() gfrmMain.MenuItemMVC,
                           Sub()
                               Application.DoEvents()
                               gfrmMVC.chkMask(0).CheckState = CheckState.Checked
                               Assert.Equal(1.0, OnlineToolTests.UnitValue(5546))
                               Assert.True(gfrmMVC.chkBankA(1).Visible)
                               gfrmMVC.chkBankA(1).CheckState = CheckState.Checked
                               gfrmMVC.chkBankB(2).CheckState = CheckState.Checked
                               Assert.Equal({2.0, 4.0}, {OnlineToolTests.UnitValue(5542), OnlineToolTests.UnitValue(5543)})
                               ' reopened, the window shows the unit's mask switch and so the cylinder boxes
                               gfrmMVC.Close()
                               gfrmMain.MenuItemMVC.PerformClick()
                               Application.DoEvents()
                               Assert.Equal(CheckState.Checked, gfrmMVC.chkMask(0).CheckState)
                               Assert.True(gfrmMVC.chkBankA(1).Visible)
                               For Each oBox As CheckBox In {gfrmMVC.chkBankA(1), gfrmMVC.chkBankB(2), gfrmMVC.chkMask(0)}
                                   oBox.CheckState = CheckState.Unchecked
                               Next
                               Assert.Equal({0.0, 0.0, 0.0}, {OnlineToolTests.UnitValue(5542), OnlineToolTests.UnitValue(5543), OnlineToolTests.UnitValue(5546)})
                           End Sub)
    End Sub

    ''' <summary>
    ''' Grafik > Magnetventile with two cylinders: each bar runs from the cylinder's begin (main
    ''' begin plus its correction) over its period (main period plus its correction), as the
    ''' window's timer takes the values read (ReadValveValues) and paints them (PaintValves).
    ''' </summary>
    <Fact>
    Public Sub ValveBarsRunFromEachCylindersBeginOverItsPeriod()
        Dim oValues As New Dictionary(Of Integer, Double) From {{5500, -2}, {5502, 15}, {5520, 0}, {5521, 2}, {5530, 0}, {5531, -1}, {5540, 2}}
        Dim sParFile As New List(Of String) From {"[ParameterList]"}
        sParFile.AddRange(oValues.Keys.Select(Function(l) CStr(l) & ";Valve " & CStr(l) & ";deg;1;1;0;600;-30;30;1"))
        sParFile.AddRange({"", "[MVCNumbers]", "lDeliveryBegin=5500", "lDeliveryPeriod=5502", "lBeginCorr=5520", "lPeriodCorr=5530", "lCylBankA=5540", ""})
        sApplicationPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        wLanguageIndex = 1
        Files.GetLanguageText()
        bOnline = False
        Params.GetParamList(sParFile.ToArray())
        Params.GetParNumbers(sParFile.ToArray())
        For Each oValue In oValues
            sParams(GetParamIndexByNumber(oValue.Key)).fValue = oValue.Value
        Next
        gfrmMain = New frmMain()
        Try
            gfrmMVC = New frmMVC()
            gfrmMVC.Show()
            For Each sStep As String In {"ReadValveValues", "PaintValves"}
                GetType(frmMVC).GetMethod(sStep, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(gfrmMVC, Nothing)
            Next
            Dim oBars As C1.Win.C1Chart.ChartDataSeries = gfrmMVC.ChrtBankA.ChartGroups(0).ChartData.SeriesList(0)
            Assert.Equal({-2.0, 0.0}, {CDbl(oBars.Y(0)), CDbl(oBars.Y(1))})
            Assert.Equal({13.0, 14.0}, {CDbl(oBars.Y1(0)), CDbl(oBars.Y1(1))})
        Finally
            gfrmMVC.Close()
            gfrmMain.Dispose()
            gfrmMain = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Grafik > Magnetventile online with two cylinders in bank A: in the period correction cell of
    ''' bank B cylinder 3, Up and Enter take that cylinder from bank B, as the begin cell does, and
    ''' change neither bank's cylinder 3 correction (5532, 5536).
    ''' </summary>
    <Fact>
    Public Sub MvcPeriodCellOfABankBCylinderBeyondBankATakesBankB()
        GraphTests.RunMenu(oOnline, Function() gfrmMain.MenuItemMVC,
                           Sub()
                               ' the window reopened reads bank A's two cylinders
                               sParams(GetParamIndexByNumber(5540)).fValue = 2
                               gfrmMVC.Close()
                               gfrmMain.MenuItemMVC.PerformClick()
                               Application.DoEvents()
                               gfrmMVC.cmdBankB(2).PerformClick()
                               Dim txtCell As TextBox = gfrmMVC.txtPeriodCorrZ(0)
                               txtCell.Select(0, 0)
                               GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(txtCell, {New KeyEventArgs(Keys.Up)})
                               GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(txtCell, {New KeyPressEventArgs(ChrW(13))})
                               Assert.Equal({-2.0, -1.0}, {OnlineToolTests.UnitValue(5532), OnlineToolTests.UnitValue(5536)})
                           End Sub)
    End Sub

End Class
