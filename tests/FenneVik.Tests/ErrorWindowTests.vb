Imports FenneVik

''' <summary>
''' Menu Error on the device stand-in, through frmMain's menu items: the unit (025803E9.par) holds a
''' current error in parameter 20 and two stored errors. Each test has a unit of its own, as clearing
''' and erasing change it.
''' </summary>
Public Class ErrorWindowTests
    Implements IDisposable

    Private ReadOnly oDevice As New DeviceFixture()
    Private ReadOnly oOnline As New OnlineToolTests(oDevice)

    Public Sub Dispose() Implements IDisposable.Dispose
        oDevice.Dispose()
    End Sub

    ''' <summary>
    ''' Runs oTest online (OnlineToolTests.RunOnline) with the main window on screen, as its child
    ''' windows load only then (without the program start its Load runs), and the list and desktop
    ''' fonts its Load reads (LoadIniFile's default sizes).
    ''' </summary>
    Friend Shared Sub RunShown(ByVal oOnline As OnlineToolTests, ByVal oTest As Action, ByVal ParamArray lStale() As Integer)
        oOnline.RunOnline(Sub()
                              sFont.sName = Drawing.SystemFonts.DefaultFont.Name
                              sFont.wSize = 9
                              sDesktopFont.sName = sFont.sName
                              sDesktopFont.wSize = 8
                              DashboardSaveTests.ShowMain(gfrmMain)
                              Try
                                  oTest()
                              Finally
                                  sFont = Nothing
                                  sDesktopFont = Nothing
                              End Try
                          End Sub, lStale)
    End Sub

    ''' <summary>A Timer that answers the program's file dialog: sFile typed as the file name, then Save (or Open).</summary>
    Friend Shared Function SaveAsTimer(ByVal sFile As String) As Timer
        Dim oUser As New Timer With {.Interval = 50}
        AddHandler oUser.Tick, Sub()
                                   Dim frm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible)
                                   If frm IsNot Nothing Then FileMenuTests.EnterFileName(frm, sFile)
                               End Sub
        Return oUser
    End Function

    ''' <summary>
    ''' Error > Aktuelle Fehler: the window's main loop reads the error parameters from the unit and
    ''' lists the one set, with its time in the time list, which Zurücksetzen empties.
    ''' </summary>
    <Fact>
    Public Sub CurrentErrorsListTheUnitsErrorParameter()
        RunShown(oOnline, Sub()
                              gfrmMain.MenuItemCurrentErrors.PerformClick()
                              Try
                                  Assert.Equal(1, gfrmCurrentErrors.flxGrgCurrentErrors.Rows.Count)
                                  gfrmCurrentErrors.MainLoop()
                                  Assert.Equal("20", CStr(gfrmCurrentErrors.flxGrgCurrentErrors(1, 0)))
                                  Assert.Equal("Current errors", CStr(gfrmCurrentErrors.flxGrgCurrentErrors(1, 1)))
                                  Assert.Equal("20", CStr(gfrmCurrentErrors.flxGrdCurrentErrorsTime(1, 0)))
                                  gfrmCurrentErrors.cmdReset.PerformClick()
                                  Assert.Equal(1, gfrmCurrentErrors.flxGrdCurrentErrorsTime.Rows.Count)
                              Finally
                                  gfrmCurrentErrors.Close()
                                  gfrmCurrentErrors.Dispose()
                                  gfrmCurrentErrors = Nothing
                              End Try
                          End Sub, 20)
    End Sub

    ''' <summary>The current errors window takes more rows in a session than a Short counts (32767), as its 100000-row log allows.</summary>
    <Fact>
    Public Sub CurrentErrorsTakeMoreThan32767Rows()
        RunShown(oOnline, Sub()
                              gfrmMain.MenuItemCurrentErrors.PerformClick()
                              Try
                                  Dim lRows As Integer = gfrmCurrentErrors.flxGrgCurrentErrors.Rows.Count
                                  gfrmCurrentErrors.flxGrgCurrentErrors.BeginUpdate()
                                  For i As Integer = 1 To 32768
                                      gfrmCurrentErrors.WriteErrorRow("20", "Current errors", "1", Now, False)
                                  Next
                                  gfrmCurrentErrors.flxGrgCurrentErrors.EndUpdate()
                                  Assert.Equal(lRows + 32768, gfrmCurrentErrors.flxGrgCurrentErrors.Rows.Count)
                              Finally
                                  gfrmCurrentErrors.Close()
                                  gfrmCurrentErrors.Dispose()
                                  gfrmCurrentErrors = Nothing
                              End Try
                          End Sub)
    End Sub

    ''' <summary>The main window's error label, double-clicked: the current errors window opens.</summary>
    <Fact>
    Public Sub ErrorLabelOpensTheCurrentErrors()
        RunShown(oOnline, Sub()
                              GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(gfrmMain.lblError, {EventArgs.Empty})
                              Try
                                  Assert.Contains(gfrmCurrentErrors, gfrmMain.MdiChildren)
                                  Assert.True(gfrmCurrentErrors.Visible)
                              Finally
                                  gfrmCurrentErrors?.Close()
                                  gfrmCurrentErrors?.Dispose()
                                  gfrmCurrentErrors = Nothing
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' Error > Fehlerspeicher: the window reads the unit's error memory when it opens, Speichern
    ''' writes the list to the file chosen, and Aktualisieren reads the memory again.
    ''' </summary>
    <Fact>
    Public Sub StoredErrorsListSaveAndRefreshTheUnitsMemory()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "stored_" & Guid.NewGuid().ToString("N") & ".txt")
        Dim oUser As Timer = SaveAsTimer(sFile)
        RunShown(oOnline, Sub()
                              gfrmMain.MenuItemStoredErrors.PerformClick()
                              Try
                                  Assert.Equal({"20", "21"}, {CStr(gfrmStoredErrors.flxStoreErrors(1, 0)), CStr(gfrmStoredErrors.flxStoreErrors(2, 0))})
                                  oUser.Start()
                                  gfrmStoredErrors.cmdSave.PerformClick()
                                  Dim sLines() As String = File.ReadAllLines(sFile)
                                  Assert.Equal(3, sLines.Length)
                                  Assert.StartsWith("20" & vbTab & "0x2" & vbTab & "[1]  Actuator", sLines(1))
                                  Assert.Equal(0, CommEraseError())
                                  gfrmStoredErrors.cmdActualize.PerformClick()
                                  Assert.Equal(1, gfrmStoredErrors.flxStoreErrors.Rows.Count)
                              Finally
                                  oUser.Dispose()
                                  gfrmStoredErrors.Close()
                                  gfrmStoredErrors.Dispose()
                                  gfrmStoredErrors = Nothing
                                  File.Delete(sFile)
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' Error > Fehlerspeicher, Bewertungen ändern: the rating window lists the unit's rating
    ''' parameters (its error memory information); a number stepped up with the arrow key is undone
    ''' by Rückgängig, stepped again and confirmed it is the unit's rating afterwards.
    ''' </summary>
    <Fact>
    Public Sub ChangeRatingsShowsTheUnitsRatingsAndWritesTheChange()
        Dim sShown As New List(Of String)
        RunShown(oOnline, Sub()
                              wAktLevel = GetMaxLevel(wDongleAccessMode)
                              gfrmMain.MenuItemStoredErrors.PerformClick()
                              Try
                                  Dim sTexts As List(Of String) = OnlineToolTests.AnswerBoxes(
                                      Sub()
                                          Dim frm As frmChangeErrorRatings = Application.OpenForms.OfType(Of frmChangeErrorRatings)().FirstOrDefault(Function(f) f.Visible)
                                          If frm Is Nothing OrElse sShown.Count > 0 Then Exit Sub
                                          Dim oRows As Func(Of String) = Function() String.Join(",", frm.lvwErrorRatings.Items.Cast(Of ListViewItem)().Select(Function(o) o.Text))
                                          Dim oStepUp As Action = Sub()
                                                                      frm.lvwErrorRatings.Items(0).Selected = True
                                                                      GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm.txtNumber, {New KeyEventArgs(Keys.Up)})
                                                                  End Sub
                                          sShown.Add(oRows())
                                          oStepUp()
                                          sShown.Add(oRows())
                                          frm.cmdUndo.PerformClick()
                                          sShown.Add(oRows())
                                          oStepUp()
                                          frm.BeginInvoke(Sub() frm.cmdOk.PerformClick())
                                      End Sub, Sub() gfrmStoredErrors.cmdChangeRatings.PerformClick(), "Yes", "OK")
                                  Assert.Equal({"1100,1,,", "1200,1,,", "1100,1,,"}, sShown)
                                  Assert.Equal({sLanguage(583), sLanguage(2475)}, sTexts)
                                  Assert.True(CommGetErrorMemoryInfo())
                                  Assert.Equal({2, 1, 4, 2, 1200, 1}, Enumerable.Range(0, 6).Select(Function(i) ReadWord()).ToArray())
                              Finally
                                  wAktLevel = 0
                                  gfrmStoredErrors.Close()
                                  gfrmStoredErrors.Dispose()
                                  gfrmStoredErrors = Nothing
                              End Try
                          End Sub)
    End Sub

    ''' <summary>Error > Aktuelle Fehler löschen: the unit's error parameters are 0 afterwards.</summary>
    <Fact>
    Public Sub ClearErrorsSetsTheUnitsErrorParameterToZero()
        oOnline.RunOnline(Sub()
                              OnlineToolTests.AnswerBoxes(Nothing, Sub() gfrmMain.MenuItemClearError.PerformClick(), "OK")
                              sParams(GetParamIndexByNumber(20)).fValue = -1
                              GetValue(20, False)
                              Assert.Equal(0.0, CDbl(sParams(GetParamIndexByNumber(20)).fValue))
                          End Sub)
    End Sub

    ''' <summary>Error > Fehlerspeicher löschen, answered Yes: the unit's error memory is empty afterwards.</summary>
    <Fact>
    Public Sub EraseErrorMemoryEmptiesTheUnitsMemory()
        oOnline.RunOnline(Sub()
                              OnlineToolTests.AnswerBoxes(Nothing, Sub() gfrmMain.MenuItemEraseError.PerformClick(), "Yes")
                              Assert.Equal(0, CommGetErrorMemory())
                              Assert.Equal(0, CInt(wErrorCount))
                          End Sub)
    End Sub

End Class
