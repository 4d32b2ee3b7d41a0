Imports FenneVik

''' <summary>
''' Grafik > Theseus VCP online on the device stand-in: the window keeps asking the unit for captures.
''' </summary>
Public Class VcpHpcvTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oTool As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oTool = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>
    ''' Once a capture is shown and 100 ms have passed, the window asks the unit for the next one
    ''' (here of another phase), rather than reading the finished capture again.
    ''' </summary>
    <Fact>
    Public Sub VcpAsksTheUnitForTheNextCapture()
        oTool.RunOnline(Sub()
                            Dim frm As New frmVCPNew()
                            Try
                                frm.Show()
                                frm.MainLoop()
                                Dim wPhase As Integer = (frm.UpDwn.SelectedIndex + 1) Mod 3
                                frm.UpDwn.SelectedIndex = wPhase
                                Threading.Thread.Sleep(150)
                                frm.MainLoop()
                                Assert.True(GetValue(sVCPNumber.lCapturePhaseNumber))
                                Assert.Equal(wPhase, CInt(sParams(GetParamIndexByNumber(sVCPNumber.lCapturePhaseNumber)).fValue))
                            Finally
                                frm.Close()
                                frm.Dispose()
                            End Try
                        End Sub)
    End Sub

End Class
