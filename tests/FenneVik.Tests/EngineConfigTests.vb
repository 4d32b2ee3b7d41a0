Imports C1.Win.C1FlexGrid
Imports FenneVik

''' <summary>The device stand-in playing the MVC 01 unit (07D003E9.par), the unit of Motorkonfiguration.</summary>
Public Class MvcDeviceFixture
    Inherits DeviceFixture

    Public Sub New()
        MyBase.New("07D003E9.par")
    End Sub

End Class

''' <summary>Regler > Konfiguration > Motorkonfiguration online on the MVC 01 unit.</summary>
Public Class EngineConfigTests
    Implements IClassFixture(Of MvcDeviceFixture)

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As MvcDeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>
    ''' Runs oTest online on the window shown, the user as the start leaves them (highest level, full
    ''' access, the grid font LoadIniFile sets); oSetup (if any) writes to the unit first.
    ''' </summary>
    Private Sub RunShown(ByVal oSetup As Action, ByVal oTest As Action(Of frmEngineConfig))
        oOnline.RunOnline(Sub()
                              Dim frm As New frmEngineConfig()
                              Try
                                  wAktLevel = GetMaxLevel(wDongleAccessMode)
                                  bFenneVikFullAccess = True
                                  GetParameterAccess(False)
                                  sFont.sName = sFontCourier
                                  sFont.wSize = 9
                                  oSetup?.Invoke()
                                  frm.Show()
                                  oTest(frm)
                              Finally
                                  frm.Close()
                                  frm.Dispose()
                                  wAktLevel = 0
                                  sFont = Nothing
                              End Try
                          End Sub)
    End Sub

    ''' <summary>Presses the mouse at X, Y on oControl, as a click does first (the window acts on MouseDown).</summary>
    Private Shared Sub MouseDown(ByVal oControl As Control, Optional ByVal X As Integer = 2, Optional ByVal Y As Integer = 2)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(oControl, {New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)})
    End Sub

    ''' <summary>Runs oJob, its question answered Yes; the hand-over the reset leaves for the main window's timer (which the test has not) is cleared.</summary>
    Private Shared Sub AnswerYes(ByVal oJob As Action)
        OnlineToolTests.AnswerBoxes(Nothing, oJob, "Yes")
        wGlobalHandOver = 0
    End Sub

    ''' <summary>The angles the details show, cylinder by cylinder.</summary>
    Private Shared Function Angles(ByVal frm As frmEngineConfig) As IEnumerable(Of String)
        Return {1, 2, 3, 4}.Select(Function(r) CStr(frm.flxConfigDetails(r, 1)).Trim())
    End Function

    ''' <summary>
    ''' The list holds the configurations of parameter 9 with the active one (2252) checked; the
    ''' details show its angles by cylinder and the terminal of each cylinder's output.
    ''' </summary>
    <Fact>
    Public Sub ScreenFillsFromTheUnitsDefinition()
        RunShown(Nothing,
                 Sub(frm)
                     Assert.Equal({"1 - 3 - 4 - 2", "1 - 2 - 4 - 3", "1 - 4 - 3 - 2"}, {1, 2, 3}.Select(Function(r) CStr(frm.flxCurrConfig(r, 3))))
                     Assert.Equal(CheckEnum.Checked, frm.flxCurrConfig.GetCellCheck(1, 0))
                     Assert.Equal({"0", "540", "180", "360"}, Angles(frm))
                     Assert.Equal({"X1-1", "X1-2", "X1-3", "X1-4"}, {1, 2, 3, 4}.Select(Function(r) CStr(frm.flxConfigDetails(r, 3))))
                 End Sub)
    End Sub

    ''' <summary>
    ''' An MVC 01-24 (3G) unit with CoAmp mode (its unit file 0A8C0065.par, offline): the CoAmp tab
    ''' shows the unit's second configuration (2253) checked and named, the first tab the first one
    ''' (2252); the details show each configuration's angles by cylinder and the terminal of each
    ''' cylinder's output (from the outputs' value description: 13950.. for the first, 13962.. for the second).
    ''' </summary>
    <Fact>
    Public Sub CoAmpTabShowsTheSecondConfiguration()
        Dim sFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "0A8C0065.par")
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         ModuleConfigTests.LoadDefinition(File.ReadAllLines(sFile))
                                         For Each oValue In {(2252, 1), (2253, 3), (33900, 4), (33903, 4), (13950, 1), (13951, 2), (13952, 3), (13953, 4), (13962, 5), (13963, 6), (13964, 7), (13965, 8)}
                                             sParams(Params.ParamExist(oValue.Item1)).fValue = oValue.Item2
                                         Next
                                         sOpenConfigFile = sFile
                                         sProperties.eHwPlatform = ePlatformTypes.eMVC01_3G
                                         sGovernor.bEngineConfigCommand = True
                                         Dim frm As New frmEngineConfig()
                                         Try
                                             frm.Show()
                                             Dim Checked = Function() {1, 2, 3}.Where(Function(r) frm.flxCurrConfig.GetCellCheck(r, 0) = CheckEnum.Checked).Single()
                                             Dim Details = Function() String.Join("|", Angles(frm).Concat({1, 2, 3, 4}.Select(Function(r) CStr(frm.flxConfigDetails(r, 3)))))
                                             frm.tabTwoConf.SelectedIndex = 1
                                             Assert.Equal(3, Checked())
                                             Assert.EndsWith("# 3", frm.fraActiveConfDetails.Text)
                                             Assert.Equal("0|540|360|180|X3-5|X3-6|X3-7|X3-8", Details())
                                             frm.tabTwoConf.SelectedIndex = 0
                                             Assert.Equal(1, Checked())
                                             Assert.EndsWith("# 1", frm.fraActiveConfDetails.Text)
                                             Assert.Equal("0|540|180|360|X3-1|X3-2|X3-3|X3-4", Details())
                                         Finally
                                             frm.Close()
                                             frm.Dispose()
                                             sProperties = Nothing
                                             sGovernor.bEngineConfigCommand = False
                                             sOpenConfigFile = ""
                                         End Try
                                     End Sub)
    End Sub

    ''' <summary>
    ''' User configuration, answered Yes: the unit takes it (4009 = 1) and resets, and the window then
    ''' shows the unit's user configuration (option, one list row, the edit button) without reopening;
    ''' the predefined configuration comes back the same way with the unit's list of configurations.
    ''' </summary>
    <Fact>
    Public Sub ConfigurationSwitchShowsTheUnitsConfigurationAfterItsReset()
        RunShown(Nothing,
                 Sub(frm)
                     AnswerYes(Sub() MouseDown(frm.optUserConfig))
                     Assert.Equal(1.0, OnlineToolTests.UnitValue(4009))
                     Assert.Equal(New Object() {True, True, 2}, {frm.optUserConfig.Checked, frm.cmdEditConf.Visible, frm.flxCurrConfig.Rows.Count})
                     AnswerYes(Sub() MouseDown(frm.optPredefConfig))
                     Assert.Equal(0.0, OnlineToolTests.UnitValue(4009))
                     Assert.Equal(New Object() {True, False, 4}, {frm.optPredefConfig.Checked, frm.cmdEditConf.Visible, frm.flxCurrConfig.Rows.Count})
                 End Sub)
    End Sub

    ''' <summary>
    ''' Configured 3 while the unit runs 1 (a value written in a parameter list), the window offers
    ''' the reset: configuration 3 picked and the reset button, or configuration 1 picked and OK
    ''' answered Yes: the unit takes it and resets, and the details then show the angles of the
    ''' unit's new configuration, the reset no longer offered.
    ''' </summary>
    <Fact>
    Public Sub PickedConfigurationShowsInTheDetailsAfterTheReset()
        RunShown(Sub() Assert.True(SetValue(9, 3)),
                 Sub(frm)
                     Dim Pick = Sub(lRow As Integer)
                                    ' The list shows the checked row first: scrolled up as the user does.
                                    frm.flxCurrConfig.TopRow = 1
                                    Dim oCell As Drawing.Rectangle = frm.flxCurrConfig.GetCellRect(lRow, 0)
                                    MouseDown(frm.flxCurrConfig, oCell.X + 5, oCell.Y + 5)
                                End Sub
                     Pick(3)
                     AnswerYes(AddressOf frm.cmdReset.PerformClick)
                     Assert.Equal(3.0, OnlineToolTests.UnitValue(2252))
                     Assert.Equal({"0", "540", "360", "180"}, Angles(frm))
                     Assert.False(frm.fraReset.Visible)
                     Pick(1)
                     AnswerYes(AddressOf frm.cmdOk.PerformClick)
                     Assert.Equal(1.0, OnlineToolTests.UnitValue(2252))
                     Assert.Equal({"0", "540", "180", "360"}, Angles(frm))
                 End Sub)
    End Sub

    ''' <summary>
    ''' User configuration, Bearbeiten: the dialog shows the unit's mapping type and angles; a mapping
    ''' type picked offers Back and Send, Back shows the unit's again; a new angle and mapping type
    ''' sent with one cylinder less, answered Yes, reach the unit, and the cylinder no longer used gets
    ''' its lowest angle (then put back).
    ''' </summary>
    <Fact>
    Public Sub UserConfigurationDialogSendsTheEnteredConfiguration()
        RunShown(Sub() Assert.True(SetValue(4009, 1)),
                 Sub(frm)
                     Dim sSeen As New List(Of String)
                     Dim wWait As Integer = 0
                     Try
                         OptionsToolTests.ClickAndAnswer(Of frmUserEngineConfiguration)(AddressOf frm.cmdEditConf.PerformClick,
                                                     Sub(dlg)
                                                         If sSeen.Count > 0 Then
                                                             ' A dialog that refused the send is closed after 5 s: the test fails rather than waits.
                                                             wWait += 1
                                                             If wWait > 100 Then
                                                                 sSeen.Add("not sent")
                                                                 dlg.Close()
                                                             End If
                                                             Exit Sub
                                                         End If
                                                         sSeen.Add(String.Join("|", dlg.optMappingTypeNumber.Checked, dlg.flxNewConfig(2, 1), dlg.cmdSendConf.Enabled))
                                                         dlg.optMappingTypeAngle.PerformClick()
                                                         sSeen.Add(String.Join("|", dlg.cmdBack.Enabled, dlg.cmdSendConf.Enabled))
                                                         dlg.cmdBack.PerformClick()
                                                         sSeen.Add(String.Join("|", dlg.optMappingTypeNumber.Checked, dlg.cmdSendConf.Enabled))
                                                         dlg.optMappingTypeAngle.PerformClick()
                                                         dlg.flxNewConfig.StartEditing(2, 1)
                                                         dlg.flxNewConfig.Editor.Text = "60"
                                                         dlg.flxNewConfig.FinishEditing()
                                                         dlg.upDownCylsCount.Value = 3
                                                         dlg.BeginInvoke(New Action(AddressOf dlg.cmdSendConf.PerformClick))
                                                     End Sub, "Yes")
                         wGlobalHandOver = 0
                         Assert.Equal({"True|540|False", "True|True", "True|False"}, sSeen)
                         Assert.Equal({1.0, 60.0, 3.0, 0.0}, {OnlineToolTests.UnitValue(11951), OnlineToolTests.UnitValue(11961), OnlineToolTests.UnitValue(11950), OnlineToolTests.UnitValue(11963)})
                     Finally
                         SetValue(4009, 0)
                         SetValue(11951, 0)
                         SetValue(11961, 540)
                         SetValue(11950, 4)
                         SetValue(11963, 360)
                         SaveParameter(False)
                     End Try
                 End Sub)
    End Sub

    ''' <summary>
    ''' User configuration, Bearbeiten, on the 3G unit offline with its CoAmp count (11952) in the
    ''' definition: a stored count of 6 shows cut to the 4 cylinders the unit's angles allow, and a
    ''' count changed to 3 comes back as 4 with Back; on the CoAmp tab Back brings back the CoAmp
    ''' count (5), not the first configuration's.
    ''' </summary>
    <Fact>
    Public Sub UserConfigurationBackShowsTheCountAsOpened()
        Dim sFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "0A8C0065.par")
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         ModuleConfigTests.LoadDefinition(File.ReadAllLines(sFile).SelectMany(Function(l) If(l.StartsWith("11951;"), {l, "11952;CoAmp configured number of cylinders;;2;2;0;12;0;12;0;4"}, {l})).ToArray())
                                         For Each oValue In {(4009, 1), (11950, 6), (11952, 5)}
                                             sParams(Params.ParamExist(oValue.Item1)).fValue = oValue.Item2
                                         Next
                                         sOpenConfigFile = sFile
                                         sFont.sName = sFontCourier
                                         sFont.wSize = 9
                                         sProperties.eHwPlatform = ePlatformTypes.eMVC01_3G
                                         sGovernor.bEngineConfigCommand = True
                                         Dim frm As New frmEngineConfig()
                                         Dim sSeen As New List(Of String)
                                         Try
                                             frm.Show()
                                             For Each iTab In {0, 1}
                                                 frm.tabTwoConf.SelectedIndex = iTab
                                                 sSeen.AddRange(OptionsToolTests.ClickAndAnswer(Of frmUserEngineConfiguration)(AddressOf frm.cmdEditConf.PerformClick,
                                                                                                     Sub(dlg)
                                                                                                         Try
                                                                                                             dlg.upDownCylsCount.Value = 3
                                                                                                             dlg.cmdBack.PerformClick()
                                                                                                             sSeen.Add(CStr(dlg.upDownCylsCount.Value))
                                                                                                         Finally
                                                                                                             dlg.Close()
                                                                                                         End Try
                                                                                                     End Sub))
                                             Next
                                             Assert.Equal({"4", "5"}, sSeen)
                                         Finally
                                             frm.Close()
                                             frm.Dispose()
                                             sProperties = Nothing
                                             sGovernor.bEngineConfigCommand = False
                                             sOpenConfigFile = ""
                                             sFont = Nothing
                                         End Try
                                     End Sub)
    End Sub

End Class
