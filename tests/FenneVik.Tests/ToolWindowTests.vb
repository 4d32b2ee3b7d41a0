Imports System.Reflection
Imports FenneVik

''' <summary>
''' Grafik > Theseus, Grafik > Zuendspulen and Initialisierung EMR on the device stand-in, connected
''' as OnlineToolTests does.
''' </summary>
Public Class ToolWindowTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>Application.DoEvents until bDone or 5 s.</summary>
    Friend Shared Sub WaitFor(ByVal bDone As Func(Of Boolean))
        Dim oWatch As Stopwatch = Stopwatch.StartNew()
        Do Until bDone() Or oWatch.ElapsedMilliseconds > 5000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Theseus opened online reads its instruments from the unit, and its clock panel sets the
    ''' unit's clock (one hour ahead of the PC).
    ''' </summary>
    <Fact>
    Public Sub TheseusShowsTheUnitsValuesAndSetsItsClock()
        oOnline.RunOnline(Sub()
                              Dim frm As New frmTheseus()
                              Dim oUser As New Timer With {.Interval = 50}
                              AddHandler oUser.Tick, Sub()
                                                         Dim frmClock As frmSetClock = Application.OpenForms.OfType(Of frmSetClock)().FirstOrDefault()
                                                         If frmClock IsNot Nothing AndAlso frmClock.cmdSetRTC.Enabled Then
                                                             oUser.Stop()
                                                             frmClock.updownOffset.Value = 2
                                                             frmClock.cmdSetRTC.PerformClick()
                                                             frmClock.Close()
                                                         End If
                                                     End Sub
                              Try
                                  frm.Show()
                                  Assert.Equal(231.0, frm.gau_3.Gauges(0).Value)
                                  oUser.Start()
                                  GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm._panGovTime_0, {EventArgs.Empty})
                                  sParams(GetParamIndexByNumber(5604)).fValue = -1
                                  GetValue(5604, False)
                                  Assert.Equal(CDbl(Now.AddHours(1).Hour), sParams(GetParamIndexByNumber(5604)).fValue)
                              Finally
                                  oUser.Dispose()
                                  frm.Close()
                                  frm.Dispose()
                              End Try
                          End Sub, 3801)
    End Sub

    ''' <summary>
    ''' Theseus, Leistung in kW checked on its page (Load_Sharing, whose generator charts draw):
    ''' when the generator list is read anew (the unit's list of generators changed), the rated kW
    ''' of each generator comes from the unit (generator 1: 2131).
    ''' </summary>
    <Fact>
    Public Sub TheseusPowerInkWReadsEachGeneratorsRatedkW()
        oOnline.RunOnline(Sub()
                              Dim frm As New frmTheseus()
                              Try
                                  frm.Show()
                                  frm.tabTheseuState.SelectedTab = frm.Load_Sharing
                                  frm.chkPowerInkW.CheckState = CheckState.Checked
                                  Using oBitmap As New Drawing.Bitmap(frm._ChrtGensShare_0.Width, frm._ChrtGensShare_0.Height)
                                      frm._ChrtGensShare_0.DrawToBitmap(oBitmap, New Drawing.Rectangle(Drawing.Point.Empty, oBitmap.Size))
                                  End Using
                                  Assert.True(SetValue(4501, 2))
                                  frm.MainLoop()
                                  Assert.Equal(450.0, sParams(GetParamIndexByNumber(2131)).fValue)
                              Finally
                                  SetValue(4501, 7)
                                  frm.Close()
                                  frm.Dispose()
                              End Try
                          End Sub, 2131)
    End Sub

    ''' <summary>
    ''' Zuendspulen: the cylinder boxes follow a changed activation word, and a box clicked writes
    ''' its cylinder's bit to the unit.
    ''' </summary>
    <Fact>
    Public Sub IgnitionCoilsShowAndWriteTheCylinderActivation()
        oOnline.RunOnline(Sub()
                              Dim frm As New frmIgnitionCoils()
                              Try
                                  frm.Show()
                                  Assert.True(frm._chkBank_1.Checked)
                                  SetValue(1900, 12, 0)
                                  Assert.Equal({False, False, True, True}, {frm._chkBank_0.Checked, frm._chkBank_1.Checked, frm._chkBank_2.Checked, frm._chkBank_3.Checked})
                                  frm._chkBank_1.Checked = True
                                  sParams(GetParamIndexByNumber(1900)).fValue = 0
                                  GetValue(1900, False)
                                  Assert.Equal(14.0, sParams(GetParamIndexByNumber(1900)).fValue)
                              Finally
                                  frm.Close()
                                  frm.Dispose()
                              End Try
                          End Sub)
    End Sub

    ''' <summary>Initialisierung EMR shows the coil values its timer reads from the unit (full access, as Sub Main sets it).</summary>
    <Fact>
    Public Sub InitEmrShowsTheUnitsCoilValues()
        bFenneVikFullAccess = True
        GetParameterAccess(False)
        oOnline.RunOnline(Sub()
                              Dim frm As New frmInitEMR()
                              Try
                                  frm.Show()
                                  WaitFor(Function() frm.lblMessWert.Text = "2470")
                                  Assert.Equal("2470", frm.lblMessWert.Text)
                                  Assert.Equal("2515", frm.lblRefWert.Text)
                              Finally
                                  frm.Close()
                                  frm.Dispose()
                              End Try
                          End Sub, 3950, 3955)
    End Sub

End Class
