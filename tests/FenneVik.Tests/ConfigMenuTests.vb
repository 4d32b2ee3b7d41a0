Imports System.Drawing
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports FenneVik

''' <summary>The device stand-in playing a LIDEC1 unit (08FD0065.par), the unit with an LMB ident number.</summary>
Public Class LidecDeviceFixture
    Inherits DeviceFixture

    Public Sub New()
        MyBase.New("08FD0065.par")
    End Sub

End Class

''' <summary>
''' Regler > Konfiguration, each screen opened by its menu item online on the device stand-in
''' (025803E9.par; Hardware-Identifikation on the LIDEC1 unit): the screen shows the unit's
''' parameters and an edited value reaches the unit.
''' </summary>
Public Class ConfigMenuTests
    Implements IClassFixture(Of DeviceFixture), IClassFixture(Of LidecDeviceFixture)

    Private ReadOnly oOnline, oLidecOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture, ByVal oLidec As LidecDeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
        oLidecOnline = New OnlineToolTests(oLidec)
    End Sub

    ''' <summary>
    ''' Clicks the Konfiguration menu's item sItem in the main window on screen (shown without the
    ''' program start its Load runs, with the access the start gives), a box it shows closed
    ''' (OnlineToolTests.AnswerBoxes); the child window it opened.
    ''' </summary>
    Private Shared Function OpenByMenu(ByVal sItem As String, Optional ByVal oUser As Action = Nothing) As Form
        If Not gfrmMain.Visible Then
            DashboardSaveTests.ShowMain(gfrmMain)
        End If
        ' The access and level the start gives (LoadIniFile, GlobalInit): without them the screens' pages
        ' are locked and the parameters above level 0 left out.
        bFenneVikFullAccess = True
        wAktLevel = GetMaxLevel(wDongleAccessMode)
        GetParameterAccess(False)
        OnlineToolTests.AnswerBoxes(oUser, AddressOf gfrmMain.MenuItemAdjustment.DropDownItems(sItem).PerformClick)
        Return gfrmMain.MdiChildren.LastOrDefault()
    End Function

    ''' <summary>
    ''' Opens the screen of sItem, lets oCheck look at what it shows, types sText into its box sBox
    ''' and presses Enter, as the user does; the value lNumber then has in the unit.
    ''' </summary>
    Private Shared Function EnterInScreen(ByVal sItem As String, ByVal oCheck As Action(Of Form), ByVal sBox As String, ByVal sText As String, ByVal lNumber As Integer) As Double
        Dim frm As Form = OpenByMenu(sItem)
        Try
            oCheck(frm)
            Dim oBox As Control = frm.Controls.Find(sBox, True)(0)
            oBox.Text = sText
            GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oBox, {New KeyPressEventArgs(ChrW(Keys.Enter))})
            Return OnlineToolTests.UnitValue(lNumber)
        Finally
            frm.Close()
        End Try
    End Function

    ''' <summary>Brings the tab pages holding oControl to the front, as the user picks them (a control on a hidden page takes no click).</summary>
    Friend Shared Sub ShowPageOf(ByVal oControl As Control)
        Dim oParent As Control = oControl
        Do Until oParent Is Nothing
            If TypeOf oParent Is C1.Win.C1Command.C1DockingTabPage Then CType(oParent.Parent, C1.Win.C1Command.C1DockingTab).SelectedTab = CType(oParent, C1.Win.C1Command.C1DockingTabPage)
            oParent = oParent.Parent
        Loop
    End Sub

    ''' <summary>Clicks each of a window's hand-over buttons (a box it shows closed); the kinds of the windows then open in the main window after the first.</summary>
    Friend Shared Function WindowsOpenedBy(ByVal ParamArray cmdButtons() As Button) As String()
        OnlineToolTests.AnswerBoxes(Nothing, Sub() Array.ForEach(cmdButtons, Sub(cmd) cmd.PerformClick()))
        Return gfrmMain.MdiChildren.Skip(1).Select(Function(f) f.GetType().Name).ToArray()
    End Function

    ''' <summary>The texts of column lCol in the first lRows rows under the grid's fixed rows.</summary>
    Private Shared Function Column(ByVal flx As C1FlexGrid, ByVal lCol As Integer, ByVal lRows As Integer) As String()
        Return Enumerable.Range(flx.Rows.Fixed, lRows).Select(Function(r) CStr(flx(r, lCol))).ToArray()
    End Function

    ''' <summary>
    ''' The module screens on modConfigGrid and Analoge Ausgaenge: a row per parameter of the
    ''' module's number range (the outputs' table) that the unit file has, with the unit's value; a
    ''' value typed into a row is written to the unit.
    ''' </summary>
    <Theory>
    <InlineData("MenuItemMVC01_3G_Config", 32000, 4, 32002, "1", "5")>
    <InlineData("MenuItemDC10_4Q_Config", 22000, 7, 22006, "9", "4")>
    <InlineData("MenuItemStG_EC_Config", 22000, 8, 22007, "0", "6")>
    <InlineData("MenuItemeBike_Config", 22000, 8, 22003, "3", "2")>
    <InlineData("MenuItemAnalogOutConfig", 3000, 2, 3001, "2", "7")>
    Public Sub ModuleScreenShowsTheUnitsParametersAndWritesAnEditedValue(ByVal sItem As String, ByVal lFirst As Integer, ByVal lRows As Integer, ByVal lEdit As Integer, ByVal sShown As String, ByVal sValue As String)
        oOnline.RunOnline(Sub()
                              Dim frm As Form = OpenByMenu(sItem)
                              Try
                                  Dim flx As C1FlexGrid = CType(frm.Controls.Find("flxGrd", True)(0), C1FlexGrid)
                                  Assert.Equal(Enumerable.Range(lFirst, lRows), Enumerable.Range(1, flx.Rows.Count - 1).Select(Function(r) CInt(flx.Rows(r).UserData)))
                                  Dim lRow As Integer = lEdit - lFirst + 1
                                  Assert.Equal(sShown, CStr(flx(lRow, eConfigGridCols.Value)))
                                  Assert.True(flx.StartEditing(lRow, eConfigGridCols.Value))
                                  flx.Editor.Text = sValue
                                  flx.FinishEditing()
                                  Assert.Equal(CDbl(sValue), OnlineToolTests.UnitValue(lEdit))
                              Finally
                                  frm.Close()
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' Sensoren: the list holds the unit's sensors, the first sensor's boxes its values read from
    ''' the unit; an input channel picked for it and a substitute value entered are written to the unit;
    ''' the type list holds the channel types the unit allows, a type picked is written to the unit and
    ''' shown in the list's type column and the channel's caption.
    ''' </summary>
    <Fact>
    Public Sub SensorScreenListsTheUnitsSensorsAndWritesAnEnteredValue()
        oOnline.RunOnline(Sub()
                              Assert.Equal(4.5, EnterInScreen("MenuItemSensorConfig",
                                                              Sub(frm)
                                                                  Dim flx As C1FlexGrid = CType(frm.Controls.Find("flxSensors", True)(0), C1FlexGrid)
                                                                  Assert.Equal({"Oil pressure sensor", "Fuel pressure sensor"}, Column(flx, frmSensorConfig.ColsName.Name, 2))
                                                                  Assert.Equal("3.00", CType(frm, frmSensorConfig).txtSubstituteValue.Text)
                                                                  CType(frm, frmSensorConfig).cmbSensorChannel.SelectedIndex = 2
                                                                  Assert.Equal(2.0, OnlineToolTests.UnitValue(4540))
                                                                  Dim cmbChanType As ComboBox = CType(frm.Controls.Find("cmbChanType", True)(0), ComboBox)
                                                                  Assert.Equal({0, 1, 2, 4, 8, 18}, cmbChanType.Items.Cast(Of Definitionen.Comboboxstructur).Select(Function(c) c.lItemdata))
                                                                  cmbChanType.SelectedIndex = 1
                                                                  Assert.Equal(1.0, OnlineToolTests.UnitValue(4542))
                                                                  Assert.Equal({GetChannelTypeText(1), sLanguage(frmSensorConfig.eLngText.ePedal)}, {CStr(flx(2, frmSensorConfig.ColsName.Typ)), frm.Controls.Find("_lblSensorChannel_1", True)(0).Text})
                                                              End Sub, "txtSubstituteValue", "4.5", 4548))
                          End Sub, 4548)
    End Sub

    ''' <summary>
    ''' Sensoren on a unit with PE modules (offline): a node picked for the sensor is written and
    ''' shown in the list's node column; the sensor's and the channel's linearisation buttons open
    ''' the curve window on the sensor's curve and on the channel's curve number.
    ''' </summary>
    <Fact>
    Public Sub SensorScreenShowsThePickedNodeAndOpensTheLinearisationCurves()
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         ModuleConfigTests.LoadDefinition("[ParameterList]", "3580;Oil pressure sensor;bar;1;1;0;1000;0;10;2;350",
                                                                          "4540;Sensor 1 channel;;2;2;0;3;0;3;0;1", "4542;Sensor 1 type;;2;2;0;3;0;3;0;0",
                                                                          "4554;Sensor 1 PE node;;2;2;0;3;0;3;0;1", "4556;Sensor 1 curve;;2;2;0;2;0;2;0;2", "4520;Channel 1 curve;;2;2;0;2;0;2;0;2",
                                                                          "4400;Curve 1 X1;V;2;2;0;5000;0;5;3;500", "4401;Curve 1 X2;V;2;2;0;5000;0;5;3;4500",
                                                                          "4410;Curve 1 Y1;bar;2;2;0;1000;0;10;2;0", "4411;Curve 1 Y2;bar;2;2;0;1000;0;10;2;1000",
                                                                          "4420;Curve 2 X1;V;2;2;0;5000;0;5;3;1000", "4421;Curve 2 X2;V;2;2;0;5000;0;5;3;4000",
                                                                          "4430;Curve 2 Y1;bar;2;2;0;1000;0;10;2;100", "4431;Curve 2 Y2;bar;2;2;0;1000;0;10;2;900", "",
                                                                          "[InOutList]", "wMaxAnalogIn=2", "lADCLinearCurveAssign=4520", "bAssignChannelToSensor=1", "wMaxSensorCount=1", "lCanPEModulesMax=3",
                                                                          "sSensorTab.lSensor=3580", "sSensorTab.lAssign=4540", "sSensorTab.lSensorTyp=4542", "sSensorTab.lModulIndex=4554",
                                                                          "sSensorTab.lLinearCurveAssign=4556", "sSensorTab.wLinearCurveNr=1", "",
                                                                          "[Curve]", "1 ""Sensorkennlinie"" ""Sensor curve""", "Params=4400,4410,4401,4411", "[End_Curve]", "",
                                                                          "[Curve]", "2 ""Kanalkennlinie"" ""Channel curve""", "Params=4420,4430,4421,4431", "[End_Curve]", "")
                                         ' No unit's system (a test before may have connected one): the curve window keeps its last curve under it.
                                         sProperties = Nothing
                                         ' The sensor on channel 1, its linearisation on with curve number 2, the channel linearised by curve 2.
                                         For Each lNumber As Integer In {4540, 4556, 4520}
                                             sParams(Params.ParamExist(lNumber)).fValue = If(lNumber = 4540, 1, 2)
                                         Next
                                         Dim frm As Form = OpenByMenu("MenuItemSensorConfig")
                                         Dim ShownCurve = Function() CType(frm2DCurve(0).cmbCurve.SelectedItem, Definitionen.Comboboxstructur).lItemdata
                                         Try
                                             CType(frm, frmSensorConfig).cmbPENodeNum.SelectedIndex = 3
                                             Assert.Equal(3.0, sParams(Params.ParamExist(4554)).fValue)
                                             Assert.Equal("3", CStr(CType(frm.Controls.Find("flxSensors", True)(0), C1FlexGrid)(2, frmSensorConfig.ColsName.Number)))
                                             ShowPageOf(frm.Controls.Find("cmdSensorLinCurve", True)(0))
                                             CType(frm.Controls.Find("cmdSensorLinCurve", True)(0), Button).PerformClick()
                                             Assert.Equal(1, ShownCurve())
                                             ShowPageOf(frm.Controls.Find("cmdChannelLinCurve", True)(0))
                                             CType(frm.Controls.Find("cmdChannelLinCurve", True)(0), Button).PerformClick()
                                             Assert.Equal(2, ShownCurve())
                                         Finally
                                             frm2DCurve(0)?.Close()
                                             frm.Close()
                                         End Try
                                     End Sub)
    End Sub

    ''' <summary>
    ''' Eingaenge: a list entry per input of the unit (its channel value parameter in Tag), the
    ''' first shown with its linearisation curve; a curve number entered is written to the unit.
    ''' </summary>
    <Fact>
    Public Sub InputScreenListsTheUnitsInputsAndWritesAnEnteredCurve()
        oOnline.RunOnline(Sub()
                              Assert.Equal(1.0, EnterInScreen("MenuItemConfigInputs",
                                                              Sub(frm)
                                                                  Assert.Equal({3560, 3561, 3570}, CType(frm, frmConfigInputs).lvwInputs.Items.Cast(Of ListViewItem)().Select(Function(o) CInt(o.Tag)))
                                                                  Assert.Equal("2", CType(frm, frmConfigInputs).txtTempLine.Text)
                                                              End Sub, "txtTempLine", "1", 4520))
                          End Sub)
    End Sub

    ''' <summary>CANopen: the boxes show the unit's CANopen parameters; a time-out delay entered is written to the unit.</summary>
    <Fact>
    Public Sub CanOpenScreenShowsTheUnitsSettingsAndWritesAnEnteredDelay()
        oOnline.RunOnline(Sub()
                              Assert.Equal(1500.0, EnterInScreen("MenuItemCANopen",
                                                                 Sub(frm) Assert.Equal({"5", "2000"}, {CType(frm, frmConfigCANopen).txtCanOpenConfig(0).Text, CType(frm, frmConfigCANopen).txtCanOpenConfig(1).Text}),
                                                                 "_txtCanOpenConfig_1", "1500", 23763))
                          End Sub)
    End Sub

    ''' <summary>
    ''' CANopen, EDS file of the settings: the communication objects with the unit's values (the
    ''' heartbeat time 100 ms) and no parameters. EDS file of the parameters (no mask): asked first,
    ''' No writes nothing, Yes adds every parameter as a manufacturer object with its value.
    ''' </summary>
    <Fact>
    Public Sub CanOpenEdsFilesHoldTheSettingsAndOnAskingTheParameters()
        Dim sSettings As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".eds")
        Dim sParameters As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".eds")
        Try
            oOnline.RunOnline(Sub()
                                  Dim frm As Form = OpenByMenu("MenuItemCANopen")
                                  Dim sFile As String = sSettings
                                  Dim sBoxes As New List(Of String)
                                  Try
                                      Dim tmrUser As Timer = OnlineToolTests.BoxUser(sBoxes, Sub() FileMenuTests.EnterFileName(Application.OpenForms.Cast(Of Form)().Last(), sFile), "No", "Yes")
                                      Try
                                          tmrUser.Start()
                                          CType(frm.Controls.Find("_cmdEDSFile_0", True)(0), Button).PerformClick()
                                          sFile = sParameters
                                          CType(frm.Controls.Find("_cmdEDSFile_1", True)(0), Button).PerformClick()
                                          Assert.False(File.Exists(sParameters))
                                          CType(frm.Controls.Find("_cmdEDSFile_1", True)(0), Button).PerformClick()
                                      Finally
                                          tmrUser.Dispose()
                                      End Try
                                      Assert.Equal({sLanguage(1264), sLanguage(1264)}, sBoxes)
                                  Finally
                                      frm.Close()
                                  End Try
                              End Sub)
            ' The lines of section sName of the file sEds.
            Dim Section = Function(sEds As String, sName As String) File.ReadAllLines(sEds).SkipWhile(Function(s) s <> sName).TakeWhile(Function(s) s <> "").ToArray()
            Assert.Contains("DefaultValue=100", Section(sSettings, "[1017]"))
            Assert.Empty(Section(sSettings, "[ManufacturerObjects]"))
            Assert.Contains("ParameterName=Engine speed", Section(sParameters, "[2001]"))
            Assert.Contains("DefaultValue=15000", Section(sParameters, "[2001]"))
        Finally
            File.Delete(sSettings)
            File.Delete(sParameters)
        End Try
    End Sub

    ''' <summary>
    ''' CANopen: the CANopen and emergency switches write the unit's switches (emergency off locks
    ''' its inhibit time); the receive page's buttons hand over to the bit collection, sensor and
    ''' switch windows.
    ''' </summary>
    <Fact>
    Public Sub CanOpenSwitchesReachTheUnitAndItsButtonsOpenTheWindows()
        oOnline.RunOnline(Sub()
                              Dim frm As frmConfigCANopen = CType(OpenByMenu("MenuItemCANopen"), frmConfigCANopen)
                              Try
                                  HandlerTests.Raise(frm.chkCanOpenOn, "OnClick", EventArgs.Empty)
                                  HandlerTests.Raise(frm.chkEMCYOn, "OnClick", EventArgs.Empty)
                                  Assert.Equal({0.0, 0.0}, {OnlineToolTests.UnitValue(23760), OnlineToolTests.UnitValue(23765)})
                                  Assert.False(frm.txtEMCYInhibitTime.Enabled)
                                  HandlerTests.Raise(frm.chkCanOpenOn, "OnClick", EventArgs.Empty)
                                  HandlerTests.Raise(frm.chkEMCYOn, "OnClick", EventArgs.Empty)
                                  Assert.Equal({1.0, 1.0}, {OnlineToolTests.UnitValue(23760), OnlineToolTests.UnitValue(23765)})
                                  frm.tabCanOpenConfig.SelectedIndex = 1
                                  ' The desktop font, as the start makes it.
                                  sDesktopFont.sName = sFontMSSansSerif
                                  sDesktopFont.wSize = 8
                                  Assert.Equal({"frmConfigBitCollection", "frmSensorConfig", "frmConfigSwitchFunctions"}, WindowsOpenedBy(frm.cmdBitColl, frm.cmdSensor, frm.cmdSwitch))
                              Finally
                                  For Each frmChild As Form In gfrmMain.MdiChildren
                                      frmChild.Close()
                                  Next
                                  sDesktopFont = Nothing
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' CANopen on a unit with transmit PDOs and node number parameters (offline): the PDO file
    ''' lists the PDO switched on with its COB-ID, length and assigned parameter; the node number
    ''' dialog writes a node number entered and, closed, asks to reset the unit (No).
    ''' </summary>
    <Fact>
    Public Sub CanOpenPdoFileAndNodeNumberDialog()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        Try
            OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                         Sub()
                                             ModuleConfigTests.LoadDefinition("[ParameterList]", "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000",
                                                                              "21766;CANopen node number 0;;2;2;1;127;1;127;0;5", "21767;CANopen node number 1;;2;2;1;127;1;127;0;6",
                                                                              "23767;CANopen extended node number;;2;2;0;127;0;127;0;0", "24000;TPDO 1 on;;2;2;0;1;0;1;0;1",
                                                                              "24020;TPDO 1 COB-ID;;2;2;0;2047;0;2047;0;384", "24040;TPDO 1 length;;2;2;0;8;0;8;0;2",
                                                                              "24100;TPDO 1 parameter 1;;2;2;0;65535;0;65535;0;1", "",
                                                                              "[InOutList]", "lCANopenTPDOOn=24000", "lCANopenTPDOID=24020", "lCANopenTPDOTelLen=24040", "lCANopenTPDOAssign=24100", "")
                                             For Each oValue In {(24000, 1), (24020, 384), (24040, 2), (24100, 1), (21766, 5)}
                                                 sParams(Params.ParamExist(oValue.Item1)).fValue = oValue.Item2
                                             Next
                                             Dim frm As frmConfigCANopen = CType(OpenByMenu("MenuItemCANopen"), frmConfigCANopen)
                                             Try
                                                 Assert.Empty(FileMenuTests.AsUser(Sub(f) FileMenuTests.EnterFileName(f, sFile), AddressOf frm.cmdExplPDOsFile.PerformClick))
                                                 Assert.Equal({sLanguage(1358) & sLanguage(404)},
                                                              OptionsToolTests.ClickAndAnswer(Of frmSetCanNodeNumber)(AddressOf frm.cmdSetNodeNumber.PerformClick,
                                                                                                                      Sub(dlg)
                                                                                                                          dlg._txtCanOpenConfig_0.Text = "12"
                                                                                                                          HandlerTests.Raise(dlg._txtCanOpenConfig_0, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
                                                                                                                          dlg.BeginInvoke(New Action(AddressOf dlg.cmdClose.PerformClick))
                                                                                                                      End Sub, "No"))
                                                 Assert.Equal(12.0, sParams(Params.ParamExist(21766)).fValue)
                                             Finally
                                                 frm.Close()
                                             End Try
                                         End Sub)
            Assert.Equal({"TPDO 1", "COB-ID 0x180$NODEID", "Len 2", "", "1", "1", "Engine speed"}, File.ReadAllLines(sFile).Skip(1).SelectMany(Function(s) s.Split(ChrW(9))))
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' Hardware-Identifikation on the LIDEC1 unit: the dialog shows the unit's serial number and LMB
    ''' ident number; OK with a new serial date, number and LMB ident number sends them (its result
    ''' box closed), so the next connection reads them from the unit.
    ''' </summary>
    <Fact>
    Public Sub HardwareIdentSendsTheEnteredSerialNumberToTheUnit()
        oLidecOnline.RunOnline(Sub()
                              Dim sShown As String = Nothing
                              Dim wWait As Integer = 0
                              ' The identification's number tables, as GlobalInit makes them at the start.
                              sHWIdent.Initialize()
                              Try
                                  OpenByMenu("MenuItemHardwareIdent",
                                             Sub()
                                                 Dim frm As frmHardwareIdentification = Application.OpenForms.OfType(Of frmHardwareIdentification)().FirstOrDefault()
                                                 If frm Is Nothing OrElse Not frm.Visible Then Exit Sub
                                                 If sShown Is Nothing Then
                                                     sShown = frm.txtSerialNumber.Text & " " & frm.txtLMBIdentNumber.Text
                                                     frm.txtSerialDate(0).Text = "24"
                                                     frm.txtSerialDate(1).Text = "03"
                                                     frm.txtSerialNumber.Text = "4712"
                                                     frm.txtLMBIdentNumber.Text = "87654321"
                                                     ' Posted, so that the timer goes on ticking for the box the click opens.
                                                     frm.BeginInvoke(New Action(AddressOf frm.cmdOk.PerformClick))
                                                 Else
                                                     ' A dialog that refused the entries is closed after 5 s: the test fails rather than waits.
                                                     wWait += 1
                                                     If wWait > 100 Then frm.Close()
                                                 End If
                                             End Sub)
                                  Assert.Equal("00000 12345678", sShown)
                                  StopCommunication(True, False)
                                  sHWIdent = Nothing
                                  Assert.True(InitCommunication())
                                  Assert.Equal(4712, sHWIdent.lSerialNumber)
                                  Assert.Equal(2403, sHWIdent.lSerialDateYearMonth)
                                  Assert.Equal(87654321L, sHWIdent.llLMBIdentNumber)
                              Finally
                                  sHWIdent = Nothing
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' HPCV and DC11-II: a row per I/O channel with the function the unit has set and the value
    ''' measured for it, read from the unit; a function picked in a row's list (a double click on
    ''' the cell, the mouse on it) is written to the unit. Closing then asks whether to save and
    ''' reset the unit: the box is closed, so no.
    ''' </summary>
    <Theory>
    <InlineData("MenuItemHPCV_Config", 17, "Analogue Input (0..5 V)|Analogue Input (4..20 mA)", "2.350 V|12.400 mA", 3, "Binary Output", 22002, 9)>
    <InlineData("MenuItemDC11_II_Config", 7, "Analogue Input (0..5 V)|Analogue Input (4..20 mA)", "12.400 mA|", 6, "Binary Output", 22005, 8)>
    <InlineData("MenuItemDC11_II_Config", 7, "Analogue Input (0..5 V)|Analogue Input (4..20 mA)", "12.400 mA|", 3, "Binary Input with Broken Wire Detection", 22002, 6)>
    Public Sub IoChannelScreenShowsTheUnitsFunctionsAndWritesAPickedFunction(ByVal sItem As String, ByVal lRows As Integer, ByVal sFunctions As String, ByVal sValues As String, ByVal lRow As Integer, ByVal sFunction As String, ByVal lNumber As Integer, ByVal lFunction As Integer)
        oOnline.RunOnline(Sub()
                              ' The grid font, as LoadIniFile sets it at the start.
                              sFont.sName = sFontCourier
                              sFont.wSize = 9
                              Dim frm As Form = Nothing
                              Try
                                  frm = OpenByMenu(sItem)
                                  Dim flx As C1FlexGrid = CType(frm.Controls.Find("flxGrd", True)(0), C1FlexGrid)
                                  Assert.Equal(Enumerable.Range(1, lRows).Select(Function(i) "IO " & CStr(i)), Column(flx, 0, lRows))
                                  Assert.Equal(sFunctions.Split("|"c), Column(flx, 5, 2))
                                  Assert.Equal(sValues.Split("|"c), Column(flx, 3, 2))
                                  flx.Select(lRow, 5)
                                  Dim oCell As Rectangle = flx.GetCellRect(lRow, 5)
                                  Cursor.Position = flx.PointToScreen(New Point(oCell.X + oCell.Width \ 2, oCell.Y + oCell.Height \ 2))
                                  GetType(Control).GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(flx, {EventArgs.Empty})
                                  flx.Editor.Text = sFunction
                                  flx.FinishEditing()
                                  Assert.Equal(CDbl(lFunction), OnlineToolTests.UnitValue(lNumber))
                              Finally
                                  If frm IsNot Nothing Then OnlineToolTests.AnswerBoxes(Nothing, AddressOf frm.Close)
                                  sFont = Nothing
                              End Try
                          End Sub, 3501, 3511)
    End Sub

    ''' <summary>CANopen: the length of a transmit PDO switched on with length 0 is shown red, that of one switched off black.</summary>
    <Fact>
    Public Sub CanOpenMarksTheLengthOfAnActiveEmptyPdoRed()
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         ModuleConfigTests.LoadDefinition("[ParameterList]", "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000",
                                                                          "21766;CANopen node number 0;;2;2;1;127;1;127;0;5", "21767;CANopen node number 1;;2;2;1;127;1;127;0;6",
                                                                          "23767;CANopen extended node number;;2;2;0;127;0;127;0;0", "24000;TPDO 1 on;;2;2;0;1;0;1;0;1",
                                                                          "24020;TPDO 1 COB-ID;;2;2;0;2047;0;2047;0;384", "24040;TPDO 1 length;;2;2;0;8;0;8;0;0",
                                                                          "24100;TPDO 1 parameter 1;;2;2;0;65535;0;65535;0;1", "",
                                                                          "[InOutList]", "lCANopenTPDOOn=24000", "lCANopenTPDOID=24020", "lCANopenTPDOTelLen=24040", "lCANopenTPDOAssign=24100", "")
                                         sParams(Params.ParamExist(24000)).fValue = 1
                                         Dim frm As frmConfigCANopen = CType(OpenByMenu("MenuItemCANopen"), frmConfigCANopen)
                                         Try
                                             Assert.Equal({Drawing.Color.Red, Drawing.Color.Black}, {frm.FlxGrdTPDO.GetCellStyle(1, 5).ForeColor, frm.FlxGrdTPDO.GetCellStyle(2, 5).ForeColor})
                                         Finally
                                             frm.Close()
                                         End Try
                                     End Sub)
    End Sub

    ''' <summary>
    ''' Hardware-Identifikation on the LIDEC1 unit: OK with a new PPS number but an empty board year
    ''' is refused, and the dialog closed then leaves the identity as it was (nothing was sent).
    ''' </summary>
    <Fact>
    Public Sub HardwareIdentRefusedThenClosedKeepsTheIdentity()
        oLidecOnline.RunOnline(Sub()
                              Dim lOld As Integer = -1
                              sHWIdent.Initialize()
                              Try
                                  OpenByMenu("MenuItemHardwareIdent",
                                             Sub()
                                                 Dim frm As frmHardwareIdentification = Application.OpenForms.OfType(Of frmHardwareIdentification)().FirstOrDefault()
                                                 If frm Is Nothing OrElse Not frm.Visible OrElse lOld <> -1 Then Exit Sub
                                                 lOld = sHWIdent.lSerialPart(0)
                                                 frm.txtSerialDate(1).Text = "03"
                                                 frm.txtPPS(0).Text = "321"
                                                 frm.txtBoard(0).Text = ""
                                                 frm.cmdOk.PerformClick()
                                                 frm.Close()
                                             End Sub)
                                  Assert.Equal(0, lOld)
                                  Assert.Equal(lOld, sHWIdent.lSerialPart(0))
                              Finally
                                  sHWIdent = Nothing
                              End Try
                          End Sub)
    End Sub

    ''' <summary>Hardware-Identifikation on the LIDEC1 unit: Up in the board week box holding "1." puts in the box's first week.</summary>
    <Fact>
    Public Sub HardwareIdentUpOnADecimalWeekPutsInTheFirstWeek()
        oLidecOnline.RunOnline(Sub()
                              Dim sShown As String = Nothing
                              sHWIdent.Initialize()
                              Try
                                  OpenByMenu("MenuItemHardwareIdent",
                                             Sub()
                                                 Dim frm As frmHardwareIdentification = Application.OpenForms.OfType(Of frmHardwareIdentification)().FirstOrDefault()
                                                 If frm Is Nothing OrElse Not frm.Visible OrElse sShown IsNot Nothing Then Exit Sub
                                                 sShown = ""
                                                 Try
                                                     frm.txtBoard(1).Text = "1."
                                                     GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm.txtBoard(1), {New KeyEventArgs(Keys.Up)})
                                                     sShown = frm.txtBoard(1).Text
                                                 Finally
                                                     frm.Close()
                                                 End Try
                                             End Sub)
                                  Assert.Equal("01", sShown)
                              Finally
                                  sHWIdent = Nothing
                              End Try
                          End Sub)
    End Sub

End Class
