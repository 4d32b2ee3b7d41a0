Imports FenneVik

''' <summary>
''' Regler menu jobs on the device stand-in, each run from its menu item (connected as
''' OnlineToolTests.RunOnline does): governor info, serial number, operating hours, Autoabgleich
''' and the unit's clock.
''' </summary>
Public Class GovernorToolTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>
    ''' Only a visible instance of T counts, and the first one found is taken. Nothing means the
    ''' window has not opened yet, and the handlers below treat that as "nothing to do on this
    ''' call".
    ''' </summary>
    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(frm) frm.Visible)
    End Function

    ''' <summary>Clicks oItem and returns what oRead reads from the window of type T it opens, then closes that window.</summary>
    Private Shared Function ShownBy(Of T As Form)(ByVal oItem As ToolStripMenuItem, ByVal oRead As Func(Of T, String())) As String()
        ' This stays Nothing if the handler never finds the window. The test's Assert.Equal then
        ' fails instead of comparing stale text.
        Dim sShown() As String = Nothing
        OnlineToolTests.AnswerBoxes(Sub()
                      ' The guard makes the handler harmless on calls made before the window
                      ' exists. Reading and closing happen only once the window is open.
                      Dim frm As T = OpenForm(Of T)()
                      If frm Is Nothing Then Exit Sub
                      sShown = oRead(frm)
                      ' Closing the window right after reading lets the menu click that opened it
                      ' return, so AnswerBoxes can finish.
                      frm.Close()
                  End Sub,
                  Sub() oItem.PerformClick())
        Return sShown
    End Function

    ''' <summary>Regler > Info shows the versions and the channel counts of the unit connected.</summary>
    <Fact>
    Public Sub GovernorInfoShowsTheConnectedUnit()
        oOnline.RunOnline(Sub()
                              ' The four labels are read in the order given, so the expected array
                              ' must list system, hardware, software and outputs in that same
                              ' order.
                              Assert.Equal({"Pandaros", "0-02", "01.0.01", "4"},
                                           ShownBy(Of frmGovernorInfo)(gfrmMain.MenuItemGovernorInfo, Function(frm) {frm.lblShowGovSystem.Text, frm.lblShowHardVersion.Text, frm.lblShowSoftVersion.Text, frm.lblShowDigitalOutputs.Text}))
                          End Sub)
    End Sub

    ''' <summary>Regler > Info: each tab picked brings the window its page's help (F1) and shows that page alone.</summary>
    <Fact>
    Public Sub GovernorInfoTabsShowTheirPage()
        oOnline.RunOnline(Sub()
                              Dim sShown() As String = ShownBy(Of frmGovernorInfo)(gfrmMain.MenuItemGovernorInfo,
                                  Function(frm) Enumerable.Range(0, frm.tabControlUnit.TabCount).Reverse().Select(Function(i)
                                                                                                                      frm.tabControlUnit.SelectedIndex = i
                                                                                                                      ' "hidden" is appended only when the selected page
                                                                                                                      ' is not visible. None of the expected entries
                                                                                                                      ' carries it, so every page must be shown when
                                                                                                                      ' picked.
                                                                                                                      Return frm.HelpProvider1.GetHelpKeyword(frm) & If(frm.tabControlUnit.TabPages(i).Visible, "", "hidden")
                                                                                                                  End Function).ToArray())
                              Assert.Equal({"15128", "15127", "15126", "15125", "15124", "15123", "15122", "15121"}, sShown)
                          End Sub)
    End Sub

    ''' <summary>Seriennummer: the number and date entered are stored in the unit.</summary>
    <Fact>
    Public Sub SerialNumberIsStoredInTheUnit()
        oOnline.RunOnline(Sub()
                              OnlineToolTests.AnswerBoxes(Sub()
                                            Dim frm As frmSerialNumber = OpenForm(Of frmSerialNumber)()
                                            ' Once the number reads "4711" the values are already
                                            ' entered. Returning here keeps later calls from
                                            ' typing and clicking OK a second time.
                                            If frm Is Nothing OrElse frm.txtSerialNumber.Text = "4711" Then Exit Sub
                                            frm.txtSerialNumber.Text = "4711"
                                            frm.txtSerialDate.Text = "2403"
                                            ' The OK click is posted rather than run inline, so
                                            ' this handler returns before the form's own OK
                                            ' processing begins.
                                            frm.BeginInvoke(Sub() frm.cmdOk.PerformClick())
                                        End Sub,
                                        Sub() gfrmMain.MenuItemSerialNumber.PerformClick())
                              ' The values are read back from the unit, not from the form. The two
                              ' words come in date-then-number order, which is why 2403 precedes
                              ' 4711.
                              Assert.True(CommGetNORROLIXSerialNoDate())
                              Assert.Equal({2403, 4711}, {ReadWord(), ReadWord()})
                          End Sub)
    End Sub

    ''' <summary>
    ''' Betriebsstunden anpassen: a digit raised and Adjust confirmed set the unit's hour meter
    ''' (at the user level the start gives, so the meters are in reach).
    ''' </summary>
    <Fact>
    Public Sub OperatingHoursAreSetInTheUnit()
        oOnline.RunOnline(Sub()
                              ' The level is raised to the highest one the dongle mode allows
                              ' before the menu item is clicked. Otherwise the meter controls may
                              ' be out of reach.
                              wAktLevel = GetMaxLevel(wDongleAccessMode)
                              Dim bAdjusted As Boolean = False
                              Try
                                  OnlineToolTests.AnswerBoxes(Sub()
                                                Dim frm As frmAdjustEngineOpTime = OpenForm(Of frmAdjustEngineOpTime)()
                                                If frm Is Nothing Then Exit Sub
                                                ' The button is looked up by its name as it stands,
                                                ' searching nested containers. Indexing the first
                                                ' result throws if no control has that name.
                                                Dim cmdAdjust As Button = CType(frm.Controls.Find("cmdAsjust", True)(0), Button)
                                                ' The first call sets the digit and posts Adjust.
                                                ' Any later call closes the window, but only once
                                                ' Adjust has turned disabled.
                                                If Not bAdjusted Then
                                                    bAdjusted = True
                                                    frm.upDownTimePlace4.CommonValue = 5
                                                    frm.BeginInvoke(Sub() cmdAdjust.PerformClick())
                                                ElseIf Not cmdAdjust.Enabled Then
                                                    CType(frm.Controls.Find("cmdClose", True)(0), Button).PerformClick()
                                                End If
                                            End Sub,
                                            Sub() gfrmMain.MenuItemAdjustEngineOperationTime.PerformClick(), "Yes")
                              Finally
                                  ' The Finally resets the level and drops the global form
                                  ' reference even if a step throws. Later tests then start at
                                  ' level 0 without this window.
                                  wAktLevel = 0
                                  gfrmAdjustEngineOpTime = Nothing
                              End Try
                              ' Zeroing the local copy first means the assertion can only pass on
                              ' a value freshly read from parameter 3871.
                              sParams(GetParamIndexByNumber(3871)).fValue = 0
                              GetValue(3871, False)
                              Assert.Equal(1235.0, sParams(GetParamIndexByNumber(3871)).fValue)
                          End Sub)
    End Sub

    ''' <summary>
    ''' Betriebsstunden anpassen, DF page: it shows the unit's DF meters; a digit stepped up and one
    ''' down with their arrows and Adjust (Yes) set the DF meters, Clear (Yes) sets them to zero.
    ''' </summary>
    <Fact>
    Public Sub OperatingHoursDfPageStepsAndClearsTheDfMeters()
        oOnline.RunOnline(Sub()
                              wAktLevel = GetMaxLevel(wDongleAccessMode)
                              Dim sSeen As New List(Of String)
                              ' The user's step: the click of the last one is posted (it opens a question), so the next waits for it to end.
                              Dim wStep As Integer = 0
                              Try
                                  ' The two "Yes" answers cover the questions raised by Adjust and
                                  ' by Clear, in that order.
                                  OptionsToolTests.ClickAndAnswer(Of frmAdjustEngineOpTime)(AddressOf gfrmMain.MenuItemAdjustEngineOperationTime.PerformClick,
                                      Sub(frm)
                                          Dim ClickOn = Sub(sButton As String) frm.BeginInvoke(Sub()
                                                                                                   CType(frm.Controls.Find(sButton, True)(0), Button).PerformClick()
                                                                                                   wStep = sSeen.Count
                                                                                               End Sub)
                                          ' wStep catches up with sSeen.Count only after a posted
                                          ' click has returned. Until then a question from that
                                          ' click is still open, and this call must not start the
                                          ' next step.
                                          If wStep < sSeen.Count Then Exit Sub
                                          Select Case sSeen.Count
                                              Case 0
                                                  frm.tabOperationHours.SelectedIndex = 1
                                                  ' The two digits are combined as a two-digit number;
                                                  ' places 5 and 4 showing 8 and 7 give "87".
                                                  sSeen.Add(CStr(frm.upDownTimePlace5.CommonValue * 10 + frm.upDownTimePlace4.CommonValue))
                                                  ' Up on place 4 and down on place 2 change the
                                                  ' values sent to the unit. The next step reads back
                                                  ' the effect.
                                                  CType(frm.upDownTimePlace4.Controls.Find("cmdUp", True)(0), Button).PerformClick()
                                                  CType(frm.upDownTimePlace2.Controls.Find("cmdDown", True)(0), Button).PerformClick()
                                                  ClickOn("cmdAsjust")
                                              Case 1
                                                  ' This runs only after Adjust and its "Yes" have
                                                  ' finished. It records parameters 3873 and 3874 as
                                                  ' the unit now holds them.
                                                  sSeen.Add(String.Join("|", OnlineToolTests.UnitValue(3873), OnlineToolTests.UnitValue(3874)))
                                                  ClickOn("cmdCurrHoursClear")
                                              Case 2
                                                  ' This second reading follows Clear, so both values
                                                  ' are expected to be zero.
                                                  sSeen.Add(String.Join("|", OnlineToolTests.UnitValue(3873), OnlineToolTests.UnitValue(3874)))
                                                  ClickOn("cmdClose")
                                          End Select
                                      End Sub, "Yes", "Yes")
                              Finally
                                  wAktLevel = 0
                                  gfrmAdjustEngineOpTime = Nothing
                              End Try
                              ' The list holds one entry per step: the shown digits, the values
                              ' after Adjust and the values after Clear.
                              Assert.Equal({"87", "88|200", "0|0"}, sSeen)
                          End Sub)
    End Sub

    ''' <summary>Autoabgleich: the unit adjusts, then the result window shows the adjust values read from it.</summary>
    <Fact>
    Public Sub AutoAdjustShowsTheResultReadFromTheUnit()
        oOnline.RunOnline(Sub()
                              ' The two numbers after the handler are passed to RunOnline along
                              ' with it.
                              Assert.Equal({"2450.0", "2700"},
                                           ShownBy(Of frmAutoAdjustResult)(gfrmMain.MenuItemAutoAdjust, Function(frm) {frm._txtActuator_0.Text, frm._txtActuator_6.Text}))
                          End Sub, 1300, 1306)
    End Sub

    ''' <summary>Uhrzeit Kontrollgerät: Set puts the PC's time with the chosen offset (an hour back) into the unit's clock.</summary>
    <Fact>
    Public Sub SetClockSetsTheUnitsClock()
        oOnline.RunOnline(Sub()
                              Dim bSet As Boolean = False
                              OnlineToolTests.AnswerBoxes(Sub()
                                            Dim frm As frmSetClock = OpenForm(Of frmSetClock)()
                                            ' bSet limits the setting to a single pass. The
                                            ' Enabled check waits until Set is usable on the form.
                                            If frm Is Nothing OrElse bSet OrElse Not frm.cmdSetRTC.Enabled Then Exit Sub
                                            bSet = True
                                            frm.updownOffset.Value = -2
                                            ' Set and Close are posted together, so the clock is
                                            ' written before the window is dismissed.
                                            frm.BeginInvoke(Sub()
                                                                frm.cmdSetRTC.PerformClick()
                                                                frm.Close()
                                                            End Sub)
                                        End Sub,
                                        Sub() gfrmMain.MenuItemSetClock.PerformClick())
                              ' -1 can never be an hour, so a stale value cannot satisfy the
                              ' assertion.
                              sParams(GetParamIndexByNumber(5604)).fValue = -1
                              GetValue(5604, False)
                              ' The expected hour is taken from the PC's current time one hour
                              ' back, matching the offset chosen on the form.
                              Assert.Equal(CDbl(Now.AddHours(-1).Hour), sParams(GetParamIndexByNumber(5604)).fValue)
                          End Sub)
    End Sub

    ''' <summary>Betriebsstunden anpassen: Close with a digit not sent, answered No, leaves the window reading the unit's meters.</summary>
    <Fact>
    Public Sub OperatingHoursKeepBeingReadWhenCloseIsAnsweredNo()
        oOnline.RunOnline(Sub()
                              wAktLevel = GetMaxLevel(wDongleAccessMode)
                              Dim wStep As Integer = 0
                              Dim bReading As Boolean = False
                              Try
                                  OnlineToolTests.AnswerBoxes(Sub()
                                                Dim frm As frmAdjustEngineOpTime = OpenForm(Of frmAdjustEngineOpTime)()
                                                ' At wStep 1 or 3 a posted Close is still running
                                                ' its question. Returning keeps this call from
                                                ' acting on the window mid-question.
                                                If frm Is Nothing OrElse wStep = 1 OrElse wStep = 3 Then Exit Sub
                                                Dim cmdClose As Button = CType(frm.Controls.Find("cmdClose", True)(0), Button)
                                                ' Mod 10 keeps the digit in 0–9 while still changing
                                                ' it; 9 becomes 0. On the later pass, the flag is
                                                ' captured after the first Close was answered No.
                                                If wStep = 0 Then frm.upDownTimePlace4.CommonValue = (frm.upDownTimePlace4.CommonValue + 1) Mod 10 Else bReading = bAdjustEngineOpTimeActive
                                                wStep += 1
                                                frm.BeginInvoke(Sub()
                                                                    cmdClose.PerformClick()
                                                                    ' The increment runs only after the Close click
                                                                    ' returns, which moves the handler to its next step
                                                                    ' (2 or 4).
                                                                    wStep += 1
                                                                End Sub)
                                            End Sub,
                                            Sub() gfrmMain.MenuItemAdjustEngineOperationTime.PerformClick(), "No", "No", "Yes")
                              Finally
                                  wAktLevel = 0
                                  gfrmAdjustEngineOpTime = Nothing
                              End Try
                              ' The flag shows the window was still reading the meters after the
                              ' No answer to Close.
                              Assert.True(bReading)
                          End Sub)
    End Sub

End Class
