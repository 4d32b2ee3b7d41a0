Imports System.Reflection
Imports FenneVik

''' <summary>
''' Regler > Konfiguration: the toolbar's drop-down, the HZM-CAN CM send list, the GMCU II value
''' column and a value the unit refuses (online, the device stand-in).
''' </summary>
Public Class ConfigWriteTests
    Implements IClassFixture(Of DeviceFixture), IDisposable

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>The table each test leaves is not the unit's: the next connection loads the unit's definition again.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        bVersionInit = False
        If gfrmMain IsNot Nothing Then gfrmMain.Dispose()
        gfrmMain = Nothing
    End Sub

    ''' <summary>Loads the definition as ModuleConfigTests does; a main window for the captions.</summary>
    Private Shared Sub LoadDefinition(ByVal ParamArray sParFile() As String)
        ModuleConfigTests.LoadDefinition(sParFile)
        gfrmMain = New frmMain()
    End Sub

    Private Shared Function Value(ByVal lNumber As Integer) As Double
        Return sParams(Params.ParamExist(lNumber)).fValue
    End Function

    ''' <summary>Types a value into a grid cell as the user does.</summary>
    Private Shared Sub EditCell(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal lRow As Integer, ByVal lCol As Integer, ByVal sText As String)
        Assert.True(flx.StartEditing(lRow, lCol))
        flx.Editor.Text = sText
        flx.FinishEditing()
    End Sub

    ''' <summary>The toolbar's Konfiguration drop-down lists the menu's items and a click opens the item's job.</summary>
    <Fact>
    Public Sub ConfigDropDownPassesTheClickToTheMenuItem()
        LoadDefinition("[ParameterList]", "")
        SetMenuBar()
        Dim bClicked As Boolean = False
        AddHandler gfrmMain.MenuItemXIOSConfig.Click, Sub() bClicked = True
        Dim oItem As ToolStripItem = gfrmMain.btnConfig.DropDownItems("MenuItemXIOSConfig")
        Assert.Equal(gfrmMain.MenuItemAdjustment.DropDownItems.Count, gfrmMain.btnConfig.DropDownItems.Count)
        oItem.PerformClick()
        Assert.True(bClicked)
    End Sub

    ''' <summary>HZM-CAN, CM send list: a telegram's send rate and, for the parameter set, its assigned parameter are written.</summary>
    <Fact>
    Public Sub CmSendListWritesSendRateAndAssignedParameter()
        LoadDefinition("[ParameterList]", "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000",
                       "23006;CAN CM on;;2;2;0;1;0;1;0;1", "25960;Tel_20 on;;2;2;0;1;0;1;0;1", "25971;Set 1 on;;2;2;0;1;0;1;0;1",
                       "26060;Tel_20 send rate;s;2;2;0;10000;0;100;2;10", "29800;Set 1 parameter;;2;2;0;65535;0;65535;0;3", "",
                       "[InOutList]", "lCanActiveNumber=0,0,0,0,0,0,23006", "")
        Dim frm As New frmConfigHZMCAN()
        Try
            frm.Show()
            Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = CType(GetType(frmConfigHZMCAN).GetProperty("flxSendCM", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), C1.Win.C1FlexGrid.C1FlexGrid)
            EditCell(flx, 1, 3, "0.25")
            Assert.Equal(0.25, Value(26060))
            EditCell(flx, 2, 4, "1")
            Assert.Equal(1.0, Value(29800))
            Assert.Equal("Engine speed", CStr(flx(2, 5)))
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' HZM-CAN with two PE and two AC modules: a module strip's button shows that module's node
    ''' number (the controller strip its baud rate); the type picked for PE 2 and AC 2, the fatal
    ''' error boxes and the error bit ticked for PE 2's actuator are written; the PE page's output
    ''' buttons open the analog, digital and PWM output windows.
    ''' </summary>
    <Fact>
    Public Sub HzmCanModulePagesWriteWhatIsPickedAndOpenTheOutputs()
        ' A thread of the program's own: the actuator error dialog is modal (OnlineToolTests.RunInProgram).
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         ModuleConfigTests.LoadDefinition("[ParameterList]", "3000;Analog output 1 assignment;;2;2;0;65535;0;65535;0;0", "3010;PWM output 1 assignment;;2;2;0;65535;0;65535;0;0",
                                                                          "3300;PE module error mask;;2;2;0;65535;0;65535;0;0", "3310;Actuator 1 error mask;;2;2;0;65535;0;65535;0;0", "3311;Actuator 2 error mask;;2;2;0;65535;0;65535;0;0",
                                                                          "3320;PE module 1 type;;2;2;0;255;0;255;0;1", "3321;PE module 2 type;;2;2;0;255;0;255;0;2",
                                                                          "3330;PE actuators on;;2;2;0;1;0;1;0;1", "3331;PE digital outputs on;;2;2;0;1;0;1;0;1", "3332;PE analog outputs on;;2;2;0;1;0;1;0;1", "3333;PE PWM outputs on;;2;2;0;1;0;1;0;1",
                                                                          "3400;Digital output 1 assignment;;2;2;0;65535;0;65535;0;0", "23100;CAN 1 baud rate;;2;2;0;1000;0;1000;0;250", "23101;CAN 2 baud rate;;2;2;0;1000;0;1000;0;500",
                                                                          "23800;PE module 1 node number;;2;2;0;31;0;31;0;2", "23801;PE module 2 node number;;2;2;0;31;0;31;0;5", "23802;PE communication on;;2;2;0;1;0;1;0;1",
                                                                          "23805;AC communication on;;2;2;0;1;0;1;0;1", "23810;AC module 1 type;;2;2;0;3;0;3;0;1", "23811;AC module 2 type;;2;2;0;3;0;3;0;2",
                                                                          "23815;AC module 1 node number;;2;2;0;31;0;31;0;3", "23816;AC module 2 node number;;2;2;0;31;0;31;0;4",
                                                                          "23830;PE errors fatal;;2;2;0;1;0;1;0;0", "23831;AC errors fatal;;2;2;0;1;0;1;0;0", "",
                                                                          "[InOutList]", "lCanActiveNumber=0,0,23802,0,0,23805", "lCanPENumber=23800", "lCanPEType=3320", "lCanACType=23810", "lCanACNumber=23815",
                                                                          "lCanErrorMaskPEModul=3300", "lCanActuatorErrorMask=3310", "lCanEcyParPEModul=23830", "lCanEcyParACModul=23831", "lPEOutOn=3330,3331,3332,3333",
                                                                          "sCanCtrl.lCanBaudrate=23100,23101", "wMaxAnalogOut=1", "lAnalogOutTab=3000", "wMaxPWMOut=1", "lPWMOutTab=3010", "wMaxDigitalOut=1", "lDigitalOutOutputStart=3400", "",
                                                                          "[PEModules]", "1;1;1;1;1;0;0", "2;1;1;1;1;0;0", "")
                                         For Each oValue In {(3320, 1), (3321, 2), (23100, 250), (23101, 500), (23800, 2), (23801, 5), (23802, 1), (23805, 1), (23810, 1), (23811, 2), (23815, 3), (23816, 4)}
                                             sParams(Params.ParamExist(oValue.Item1)).fValue = oValue.Item2
                                         Next
                                         ' The menu and the access as the start gives them.
                                         SetMenuBar()
                                         GetParameterAccess(False)
                                         DashboardSaveTests.ShowMain(gfrmMain)
                                         Dim frm As New frmConfigHZMCAN() With {.MdiParent = gfrmMain}
                                         Dim ClickItem = Sub(ts As ToolStrip, i As Integer) HandlerTests.Raise(ts, "OnItemClicked", New ToolStripItemClickedEventArgs(ts.Items(i)))
                                         Try
                                             frm.Show()
                                             ClickItem(frm.tsPEModule, 1)
                                             ClickItem(frm.tsACModule, 1)
                                             ClickItem(frm.tsCANControl, 1)
                                             Assert.Equal({"5", "4", "500"}, {frm.txtHZMCANConfig(8).Text, frm.txtHZMCANConfig(13).Text, frm.cmbBaudrate.Text})
                                             ConfigMenuTests.ShowPageOf(frm.cmdActuatorError)
                                             OptionsToolTests.ClickAndAnswer(Of frmErrorBit)(AddressOf frm.cmdActuatorError.PerformClick, Sub(dlg)
                                                                                                                                      dlg.lstBits.SetItemChecked(2, True)
                                                                                                                                      dlg.cmdOk.PerformClick()
                                                                                                                                  End Sub)
                                             frm.cmbPEType.SelectedIndex = 0
                                             frm.cmbACType.SelectedIndex = 3
                                             ConfigMenuTests.ShowPageOf(frm.chkPEFatalError)
                                             HandlerTests.Raise(frm.chkPEFatalError, "OnClick", EventArgs.Empty)
                                             ConfigMenuTests.ShowPageOf(frm.chkACFatalError)
                                             HandlerTests.Raise(frm.chkACFatalError, "OnClick", EventArgs.Empty)
                                             Assert.Equal({4.0, 1.0, 3.0, 1.0, 1.0}, {Value(3311), Value(3321), Value(23811), Value(23830), Value(23831)})
                                             ConfigMenuTests.ShowPageOf(frm.cmdAnalogOut)
                                             Assert.Equal({"frmConfigOutputs", "frmConfigDigOutputs", "frmConfigOutputs"}, ConfigMenuTests.WindowsOpenedBy(frm.cmdAnalogOut, frm.cmdDigOut, frm.cmdPWMOut))
                                         Finally
                                             For Each frmChild As Form In gfrmMain.MdiChildren
                                                 frmChild.Close()
                                             Next
                                         End Try
                                     End Sub)
    End Sub

    ''' <summary>GMCU II: the value column shows the measured value of the function a channel has.</summary>
    <Fact>
    Public Sub GmcuValueColumnShowsTheChannelsMeasuredValue()
        LoadDefinition("[ParameterList]", "22000;Channel 1 function;;2;3;0;17;0;17;0;1", "3501;Analog input 1;V;1;1;0;10000;0;10;3;0", "")
        sParams(Params.ParamExist(22000)).fValue = 1
        sParams(Params.ParamExist(3501)).fValue = 2.5
        sFont.sName = sFontCourier
        sFont.wSize = 9
        Dim frm As New frmGMCU_II_Config()
        Try
            frm.Show()
            Assert.Equal("2.500 V", CStr(frm.flxConfigGrid(1, frmGMCU_II_Config.eColsName.Value)))
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A value the unit refuses (XIOS channel function 99 above its limit 40) goes back to the unit's
    ''' value in the table and on screen (connected as OnlineToolTests.RunOnline does).
    ''' </summary>
    <Fact>
    Public Sub RefusedWriteKeepsTheUnitsValue()
        oOnline.RunOnline(Sub()
                              Dim frm As New frmXIOSConfig()
                              Try
                                  frm.Show()
                                  EditCell(frm.flxGrd, 2, modConfigGrid.eConfigGridCols.Value, "99")
                                  Assert.Equal(2.0, Value(22001))
                                  Assert.Equal("2", CStr(frm.flxGrd(2, modConfigGrid.eConfigGridCols.Value)))
                              Finally
                                  frm.Close()
                                  frm.Dispose()
                              End Try
                          End Sub)
    End Sub

End Class
