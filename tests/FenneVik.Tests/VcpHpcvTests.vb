Imports FenneVik

''' <summary>
''' Grafik > Theseus VCP online on the device stand-in: the window keeps asking the unit for captures
''' and shows the curves chosen.
''' </summary>
Public Class VcpHpcvTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oTool As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oTool = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>
    ''' With a capture drawn and the sampling stopped, the voltage, current and power boxes hide
    ''' their curves when unchecked and show them again when checked.
    ''' </summary>
    <Fact>
    Public Sub VcpBoxesHideAndShowTheirCurves()
        oTool.RunOnline(Sub()
                            Dim frm As New frmVCPNew()
                            Try
                                frm.Show()
                                Dim oWatch As Stopwatch = Stopwatch.StartNew()
                                Do
                                    frm.MainLoop()
                                Loop Until frm.chaGraph.ChartGroups(0).ChartData(0).PointData.Length > 0 Or oWatch.ElapsedMilliseconds > 5000
                                If frm.cmdStartStop.Text = sLanguage(14) Then frm.cmdStartStop.PerformClick()
                                Dim oCurves() As C1.Win.C1Chart.ChartDataSeries = {frm.chaGraph.ChartGroups(0).ChartData(0), frm.chaGraph.ChartGroups(1).ChartData(0), frm.chaGraph.ChartGroups(1).ChartData(1)}
                                Dim oBoxes() As CheckBox = {frm.chkVoltage, frm.chkCurrent, frm.chkPower}
                                For Each oState In {(CheckState.Unchecked, C1.Win.C1Chart.SeriesDisplayEnum.Hide), (CheckState.Checked, C1.Win.C1Chart.SeriesDisplayEnum.Show)}
                                    For i As Integer = 0 To 2
                                        oBoxes(i).CheckState = oState.Item1
                                        Assert.Equal(oState.Item2, oCurves(i).Display)
                                    Next
                                Next
                            Finally
                                ' Closed first, as the user closes it: its FormClosed clears bVCPActive (Dispose alone doesn't under Mono).
                                frm.Close()
                                frm.Dispose()
                            End Try
                        End Sub)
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
