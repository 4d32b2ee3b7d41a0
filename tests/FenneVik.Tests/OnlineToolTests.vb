Imports System.Drawing
Imports System.Net
Imports System.Net.Sockets
Imports FenneVik

''' <summary>
''' The device stand-in (stubs/device, built beside the tests) answering on a free 127.0.0.x address
''' with its unit file 025803E9.par; stopped when the test class is done.
''' </summary>
Public Class DeviceFixture
    Implements IDisposable

    Public ReadOnly sIP As String
    Public ReadOnly sParPath As String
    Private ReadOnly oDevice As Process

    Public Sub New()
        Me.New("025803E9.par")
    End Sub

    ''' <summary>The stand-in playing the unit of sParFile, a unit file beside device.exe.</summary>
    Protected Sub New(ByVal sParFile As String)
        Dim sRoot As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(sRoot, "FenneVik.sln"))
            sRoot = Path.GetDirectoryName(sRoot.TrimEnd("/"c, "\"c))
        Loop
        Dim sExe As String = Directory.GetFiles(Path.Combine(sRoot, "stubs", "device", "bin"), "device.exe", SearchOption.AllDirectories)(0)
        sParPath = Path.GetDirectoryName(sExe)
        Dim oRandom As New Random()
        sIP = Enumerable.Range(0, 50).Select(Function(i) "127.0.0." & CStr(oRandom.Next(2, 255))).First(Function(sAddress) {2828, 2829, 2830}.All(Function(lPort) PortFree(sAddress, lPort)))
        Dim sArgs As String = """" & sExe & """ """ & Path.Combine(sParPath, sParFile) & """ " & sIP
        oDevice = Process.Start(New ProcessStartInfo("mono", sArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.StartsWith("device:", oDevice.StandardOutput.ReadLine())
    End Sub

    Private Shared Function PortFree(ByVal sAddress As String, ByVal lPort As Integer) As Boolean
        Try
            ' Mono binds with SO_REUSEADDR, so a plain bind succeeds beside a unit already listening
            ' there (of another fixture or test run, which then takes its requests); this one fails.
            Using oClient As New UdpClient() With {.ExclusiveAddressUse = True}
                oClient.Client.Bind(New IPEndPoint(IPAddress.Parse(sAddress), lPort))
            End Using
            Return True
        Catch ex As SocketException
            Return False
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not oDevice.HasExited Then oDevice.Kill()
        oDevice.Dispose()
    End Sub

End Class

''' <summary>
''' The tool windows whose job needs the unit online, each connected to the device stand-in.
''' </summary>
Public Class OnlineToolTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oDevice As DeviceFixture

    Public Sub New(ByVal oFixture As DeviceFixture)
        oDevice = oFixture
    End Sub

    ''' <summary>
    ''' Runs oTest on a thread of its own (under Mono a quit message that an earlier test's window
    ''' left in a pooled thread's queue would end the wait window's modal loop at once), with the
    ''' language texts of sPath, the demo dongle information frmMain's Load gets from InitDongle (no
    ''' key), a main window and no unit version loaded, as the start has them; so the next connection
    ''' loads the unit's definition again (bVersionInit False), whatever table a test left.
    ''' </summary>
    Friend Shared Sub RunInProgram(ByVal sPath As String, ByVal oTest As Action)
        Dim oError As Exception = Nothing
        Dim oThread As New Threading.Thread(
            Sub()
                ' The start keeps running on an exception in a window's message (its ThreadException handler,
                ' MainModule.Main); without a handler Mono calls Application.Exit, which closes the open windows at
                ' once (seen: a file dialog returned Cancel before the user saw it, after an X error painting
                ' its background: GDI+ GenericError). The exception is noted on the error output.
                Dim oNote As Threading.ThreadExceptionEventHandler = Sub(s, e) Console.Error.WriteLine("RunInProgram: " & e.Exception.ToString())
                AddHandler Application.ThreadException, oNote
                Try
                    sApplicationPath = sPath
                    wLanguageIndex = 1
                    Files.GetLanguageText()
                    Hardlock.InitDongle()
                    ' The LEDs frmMain's Load makes (the windows' lists and status grids draw them).
                    If myLEDs.Count = 0 Then InitLED()
                    bVersionInit = False
                    gfrmMain = New frmMain()
                    Try
                        oTest()
                    Finally
                        gfrmMain.Dispose()
                        gfrmMain = Nothing
                        bVersionInit = False
                        ' A PLC code sent marks the parameters changed online; the start has them
                        ' unchanged, else the next reset or page switch asks to save them first.
                        bParamsOnlineChanged = False
                    End Try
                Catch ex As Exception
                    oError = ex
                End Try
                RemoveHandler Application.ThreadException, oNote
            End Sub)
        oThread.SetApartmentState(Threading.ApartmentState.STA)
        oThread.Start()
        oThread.Join()
        If oError IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(oError).Throw()
    End Sub

    ''' <summary>
    ''' Runs oTest online (RunInProgram, then Connect). The values of lStale are then put out of date
    ''' in the program's table, so only a read from the unit brings them back.
    ''' </summary>
    Friend Sub RunOnline(ByVal oTest As Action, ByVal ParamArray lStale() As Integer)
        RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                     Sub()
                         Try
                             Connect()
                             For Each lNumber As Integer In lStale
                                 sParams(GetParamIndexByNumber(lNumber)).fValue = 0
                             Next
                             oTest()
                         Finally
                             StopCommunication(True, False)
                             wDefComm = 0
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Connects as Regler > UDP-Verbindung does once the unit is chosen (InitCommunication), with the
    ''' link settings LoadIniFile reads from the registry (Options DefComm, UDPConnection UDPLocalIP /
    ''' UDPRemoteIP) set in this process only and the unit file found in the data path.
    ''' </summary>
    Friend Sub Connect()
        wDefComm = 6
        bUDPComm_Remote = False
        sUDPLocalIP = oDevice.sIP
        sUDPRemoteIP = oDevice.sIP
        sApplicationDataPathReadOnly = oDevice.sParPath
        Assert.True(InitCommunication())
    End Sub

    ''' <summary>
    ''' A Timer (not started) playing the user every 50 ms: the text of each message box that opens is
    ''' added to sTexts and the box answered with the next of sAnswers (its button's text), else closed;
    ''' with no box open oUser (if any) acts. A throw in a tick is noted in sTexts and closes the box,
    ''' so the test fails on the texts rather than hang. Mono fires no tick while one runs, so oUser
    ''' posts (BeginInvoke) a click that opens a modal window.
    ''' </summary>
    Friend Shared Function BoxUser(ByVal sTexts As List(Of String), ByVal oUser As Action, ByVal ParamArray sAnswers() As String) As Timer
        Dim oSeen As New HashSet(Of Form)
        Dim tmrUser As New Timer With {.Interval = 50}
        AddHandler tmrUser.Tick, Sub()
                                     Dim frmBox As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso oSeen.Add(f))
                                     Try
                                         If frmBox Is Nothing Then
                                             oUser?.Invoke()
                                             Exit Sub
                                         End If
                                         sTexts.Add(CStr(frmBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frmBox)))
                                         Dim btnAnswer As Button = If(sTexts.Count > sAnswers.Length, Nothing, frmBox.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = sAnswers(sTexts.Count - 1)))
                                         If btnAnswer Is Nothing Then frmBox.Close() Else btnAnswer.PerformClick()
                                     Catch ex As Exception
                                         sTexts.Add(ex.Message)
                                         frmBox?.Close()
                                     End Try
                                 End Sub
        Return tmrUser
    End Function

    ''' <summary>Runs oJob with BoxUser playing the user (oUser, sAnswers); returns the texts of the boxes.</summary>
    Friend Shared Function AnswerBoxes(ByVal oUser As Action, ByVal oJob As Action, ByVal ParamArray sAnswers() As String) As List(Of String)
        Dim sTexts As New List(Of String)
        Dim tmrUser As Timer = BoxUser(sTexts, oUser, sAnswers)
        Try
            tmrUser.Start()
            oJob()
        Finally
            tmrUser.Dispose()
        End Try
        Return sTexts
    End Function

    ''' <summary>The controls of oParent and of all its children, as a user finds them in a window.</summary>
    Friend Shared Function AllControls(ByVal oParent As Control) As IEnumerable(Of Control)
        Return oParent.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    ''' <summary>The value parameter lNumber has in the unit, read from it (the table's value put out of date first).</summary>
    Friend Shared Function UnitValue(ByVal lNumber As Integer) As Double
        sParams(GetParamIndexByNumber(lNumber)).fValue = -1
        Assert.True(GetValue(lNumber))
        Return sParams(GetParamIndexByNumber(lNumber)).fValue
    End Function

    Private Shared Function GridValues(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid) As Dictionary(Of Integer, String)
        Return Enumerable.Range(flx.Rows.Fixed, flx.Rows.Count - flx.Rows.Fixed).ToDictionary(Function(r) CInt(flx.Rows(r).UserData), Function(r) CStr(flx(r, eConfigGridCols.Value)))
    End Function

    ''' <summary>Regler > Konfiguration > OMD-Sensor: Read fetches the event parameters from the unit.</summary>
    <Fact>
    Public Sub OmdSensorMemoryReadsTheEventsFromTheUnit()
        RunOnline(Sub()
                      gfrmOmdSensorMemory = New frmOmdSensorMemory()
                      Try
                          gfrmOmdSensorMemory.Show()
                          Assert.Equal("0", GridValues(gfrmOmdSensorMemory.flxGrd)(4200))
                          gfrmOmdSensorMemory.cmdRead.PerformClick()
                          Dim oValues = GridValues(gfrmOmdSensorMemory.flxGrd)
                          Assert.Equal("3", oValues(4200))
                          Assert.Equal("1180", oValues(4201))
                      Finally
                          gfrmOmdSensorMemory.Close()
                          gfrmOmdSensorMemory.Dispose()
                      End Try
                  End Sub, 4200, 4201)
    End Sub

    ''' <summary>Grafik > Pickup-Oszilloskop: Start reads the chosen parameter every 100 ms and draws it.</summary>
    <Fact>
    Public Sub PickupOscilloscopeReadsAndDrawsTheChosenParameter()
        RunOnline(Sub()
                      Dim frm As New frmPickupOscilloscope()
                      Try
                          frm.Show()
                          Assert.Equal("1  Engine speed", frm.cmbParam.Text)
                          frm.chkRun.Checked = True
                          Dim oWatch As Stopwatch = Stopwatch.StartNew()
                          Dim bDrawn As Boolean = False
                          Do Until bDrawn Or oWatch.ElapsedMilliseconds > 5000
                              Application.DoEvents()
                              Threading.Thread.Sleep(20)
                              Using oBitmap As New Bitmap(frm.picScope.Width, frm.picScope.Height)
                                  frm.picScope.DrawToBitmap(oBitmap, New Rectangle(0, 0, oBitmap.Width, oBitmap.Height))
                                  bDrawn = Enumerable.Range(0, oBitmap.Width).Any(Function(x) oBitmap.GetPixel(x, oBitmap.Height - 4).ToArgb() = Color.Lime.ToArgb())
                              End Using
                          Loop
                          Assert.True(bDrawn)
                          Assert.StartsWith("1500", frm.lblValue.Text)
                      Finally
                          frm.Close()
                          frm.Dispose()
                      End Try
                  End Sub, 1)
    End Sub

    ''' <summary>
    ''' Regler > Autom. Klopfabgleich: Start in the adjust window reads the knock parameters, the
    ''' result window then shows what was read.
    ''' </summary>
    <Fact>
    Public Sub AutoKnockAdjustShowsTheKnockValuesReadFromTheUnit()
        RunOnline(Sub()
                      Dim oResult As Dictionary(Of Integer, String) = Nothing
                      Dim oUser As New Timer With {.Interval = 50}
                      AddHandler oUser.Tick, Sub()
                                                 If gfrmAutoKnockAdjustResult IsNot Nothing AndAlso gfrmAutoKnockAdjustResult.Visible Then
                                                     oResult = GridValues(gfrmAutoKnockAdjustResult.flxGrd)
                                                     gfrmAutoKnockAdjustResult.cmdClose.PerformClick()
                                                 ElseIf gfrmAutoKnockAdjust IsNot Nothing AndAlso gfrmAutoKnockAdjust.Visible Then
                                                     If gfrmAutoKnockAdjust.cmdStart.Enabled Then gfrmAutoKnockAdjust.cmdStart.PerformClick() Else gfrmAutoKnockAdjust.Close()
                                                 End If
                                             End Sub
                      Try
                          oUser.Start()
                          AutomaticKnockAdjust()
                          Assert.NotNull(oResult)
                          Assert.Equal({4100, 4101, 4110}, oResult.Keys.ToArray())
                          Assert.Equal(GetParamFormat(GetParamIndexByNumber(4101), 1.35, True), oResult(4101))
                          Assert.Equal(GetParamFormat(GetParamIndexByNumber(4110), 2.5, True), oResult(4110))
                      Finally
                          oUser.Dispose()
                          gfrmAutoKnockAdjust = Nothing
                          gfrmAutoKnockAdjustResult = Nothing
                      End Try
                  End Sub, 4100, 4101, 4110)
    End Sub

End Class
