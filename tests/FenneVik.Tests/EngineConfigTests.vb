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
    ''' The list holds the configurations of parameter 9 with the active one (2252) checked; the
    ''' details show its angles by cylinder and the terminal of each cylinder's output.
    ''' </summary>
    <Fact>
    Public Sub ScreenFillsFromTheUnitsDefinition()
        oOnline.RunOnline(Sub()
                              Dim frm As New frmEngineConfig()
                              Try
                                  wAktLevel = GetMaxLevel(wDongleAccessMode)
                                  frm.Show()
                                  Assert.Equal({"1 - 3 - 4 - 2", "1 - 2 - 4 - 3", "1 - 4 - 3 - 2"}, {1, 2, 3}.Select(Function(r) CStr(frm.flxCurrConfig(r, 3))))
                                  Assert.Equal(CheckEnum.Checked, frm.flxCurrConfig.GetCellCheck(1, 0))
                                  Assert.Equal({"0", "540", "180", "360"}, {1, 2, 3, 4}.Select(Function(r) CStr(frm.flxConfigDetails(r, 1)).Trim()))
                                  Assert.Equal({"X1-1", "X1-2", "X1-3", "X1-4"}, {1, 2, 3, 4}.Select(Function(r) CStr(frm.flxConfigDetails(r, 3))))
                              Finally
                                  frm.Close()
                                  frm.Dispose()
                                  wAktLevel = 0
                              End Try
                          End Sub)
    End Sub

End Class
