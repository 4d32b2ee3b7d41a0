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
