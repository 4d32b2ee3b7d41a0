Imports FenneVik

''' <summary>
''' Regler > Konfiguration screens that read the unit's tables from its .par definition (digital
''' outputs, sensors and switches from [InOutList], the VCP adjust numbers from [VCPNumbers]) and
''' the jobs that reach the unit (display level, identification).
''' </summary>
Public Class ConfigScreenTests
    Implements IClassFixture(Of DeviceFixture), IDisposable

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>Leaves the capabilities and the main window as a fresh start has them.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        sGovernor.bBitCollectionAllPar = False
        If gfrmMain IsNot Nothing Then gfrmMain.Dispose()
        gfrmMain = Nothing
    End Sub

    Private Shared ReadOnly sParFile() As String = {
        "[ParameterList]",
        "810;Switch function 810 state;;1;1;0;1;0;1;0;1",
        "3400;Digital output 1 assignment;;2;2;0;65535;0;65535;0;0",
        "3401;Digital output 2 assignment;;2;2;0;65535;0;65535;0;0",
        "5720;VCP generator voltage adjust L1;;2;2;0;2000;0;2;3;1000",
        "5721;VCP generator voltage adjust L2;;2;2;0;2000;0;2;3;1010",
        "",
        "[InOutList]",
        "wMaxDigitalOut=2",
        "lDigitalOutOutputStart=3400",
        "",
        "[VCPNumbers]",
        "lGenVoltageAdjust=5720,5721",
        ""}

    ''' <summary>
    ''' Loads the definition as ModuleConfigTests does, all parameters for the bit lists, with the
    ''' access the start gives; the windows open centred on the main window.
    ''' </summary>
    Private Shared Sub LoadDefinition(ByVal sFile() As String)
        ModuleConfigTests.LoadDefinition(sFile)
        sGovernor.bBitCollectionAllPar = True
        GetParameterAccess(False)
        gfrmMain = New frmMain()
    End Sub

    ''' <summary>"Array.Field=..." lines create the sensor table and the switch number ranges.</summary>
    <Fact>
    Public Sub InOutListCreatesTheArraysOfStructuresItNames()
        Dim sInOut As Definitionen.InOutChannelStruct = Nothing
        Params.GetInOutList({"[InOutList]", "sSensorTab.lSensor=4300,3", "sSensorTab.lAssign=3500,3501", "sSwitchNumberRange.X=810", "sSwitchNumberRange.Y=849", ""}, sInOut, 7)

        Assert.Equal({4300, 3}, sInOut.sSensorTab.Select(Function(s) s.lSensor).ToArray())
        Assert.Equal(3501, sInOut.sSensorTab(1).lAssign)
        Assert.Equal(849, sInOut.sSwitchNumberRange(0).Y)
    End Sub

    ''' <summary>
    ''' Every declared digital output gets its row with the parameter it follows; test mode shows each
    ''' output's test box and locks its parameter, and switched off again the other way round.
    ''' </summary>
    <Fact>
    Public Sub DigitalOutputsShowARowPerOutput()
        LoadDefinition(sParFile)
        sParams(Params.ParamExist(3400)).fValue = 810
        Dim frm As New frmConfigDigOutputs()
        Try
            frm.Show()
            Assert.True(frm.Enabled)
            Assert.True(frm.cmbParamSimple(1).Visible)
            Assert.Equal("810  Switch function 810 state", frm.cmbParamSimple(0).Text)
            Assert.Equal("", frm.cmbParamSimple(1).Text)
            HandlerTests.Raise(frm.chkTestActiv, "OnClick", EventArgs.Empty)
            Assert.Equal({True, False}, {frm.chkTestSimple(0).Visible, frm.cmbParamSimple(0).Enabled})
            HandlerTests.Raise(frm.chkTestActiv, "OnClick", EventArgs.Empty)
            Assert.Equal({False, True}, {frm.chkTestSimple(0).Visible, frm.cmbParamSimple(0).Enabled})
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>Without digital outputs the window disables itself, so the menu closes it and shows Tag.</summary>
    <Fact>
    Public Sub DigitalOutputsDisableThemselvesOnAUnitWithoutOutputs()
        LoadDefinition({"[ParameterList]", "810;Switch function 810 state;;1;1;0;1;0;1;0;1", ""})
        Dim frm As New frmConfigDigOutputs()
        Try
            frm.Show()
            Assert.False(frm.Enabled)
            Assert.Equal(sLanguage(1484), CStr(frm.Tag))
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>VCP Adjust shows the adjust factors of the parameters its [VCPNumbers] name.</summary>
    <Fact>
    Public Sub VcpAdjustShowsTheFactorsOfTheUnitsAdjustParameters()
        LoadDefinition(sParFile)
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "ConfigScreenTests.par")
        File.WriteAllText(sFile, String.Join(vbCrLf, sParFile))
        sOpenConfigFile = sFile
        sParams(Params.ParamExist(5721)).fValue = 1.01
        Dim frm As New frmVCPAdjust()
        Try
            frm.Show()
            Assert.Equal("1.010", frm.txtGenAdjustFactor(1).Text)
        Finally
            frm.Close()
            frm.Dispose()
            sOpenConfigFile = ""
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Level Integriertes Display: the level entered in its window (Enter takes it) is sent to the
    ''' unit, not the one the window offers (the user's highest).
    ''' </summary>
    <Fact>
    Public Sub DisplayLevelSendsTheEnteredLevel()
        oOnline.RunOnline(Sub()
                              gfrmCommDebug = New frmCommDebug()
                              Try
                                  bCommDebug = True
                                  OnlineToolTests.AnswerBoxes(Sub()
                                                                  Dim frm As frmSetLevelID = Application.OpenForms.OfType(Of frmSetLevelID)().FirstOrDefault(Function(f) f.Visible)
                                                                  If frm Is Nothing Then Exit Sub
                                                                  frm.txtLevel.Text = "1"
                                                                  GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm.txtLevel, {New KeyPressEventArgs(vbCr)})
                                                                  frm.cmdOk.PerformClick()
                                                              End Sub,
                                                              Sub() gfrmMain.MenuItemSetDisplayLevel.PerformClick())
                                  Assert.Contains(gfrmCommDebug.lstCommDebug.Items.Cast(Of String)(), Function(s) s.Contains(" > 75 04 00 01 00 "))
                              Finally
                                  bCommDebug = False
                                  wDisplayLevel = 0
                                  fGlobalHandOver1 = 0
                                  gfrmCommDebug.Dispose()
                                  gfrmCommDebug = Nothing
                              End Try
                          End Sub)
    End Sub

    ''' <summary>The serial date and number the unit holds reach sHWIdent when the link starts.</summary>
    <Fact>
    Public Sub ConnectingReadsTheUnitsSerialNumberIntoTheIdentification()
        oOnline.RunOnline(Sub()
                              Assert.Equal(0, CommSendNORROLIXSerialNoDate(4711, 2403))
                              StopCommunication(True, False)
                              Assert.True(InitCommunication())
                              Assert.Equal(4711, sHWIdent.lSerialNumber)
                              Assert.Equal(2403, sHWIdent.lSerialDateYearMonth)
                          End Sub)
    End Sub

End Class
