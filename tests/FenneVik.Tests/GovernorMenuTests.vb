Imports System.Reflection
Imports FenneVik

''' <summary>
''' Regler menu jobs run through their menu items online on the device stand-in (connected as
''' OnlineToolTests.RunOnline does), their message boxes answered as the user does.
''' </summary>
Public Class GovernorMenuTests
    Implements IClassFixture(Of DeviceFixture)

    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>Clicks oItem while each message box is answered with the next of sAnswers (OnlineToolTests.AnswerBoxes); returns the boxes' texts.</summary>
    Private Shared Function Click(ByVal oItem As ToolStripMenuItem, ByVal ParamArray sAnswers() As String) As List(Of String)
        Return OnlineToolTests.AnswerBoxes(Nothing, AddressOf oItem.PerformClick, sAnswers)
    End Function

    ''' <summary>The unit's value of lNumber, read from the unit.</summary>
    Private Shared Function UnitValue(ByVal lNumber As Integer) As Double
        sParams(GetParamIndexByNumber(lNumber)).fValue = -1
        GetValue(lNumber, False)
        Return sParams(GetParamIndexByNumber(lNumber)).fValue
    End Function

    ''' <summary>
    ''' The main window on screen with its four parameter lists, as its Load makes them, filled as
    ''' the connection fills them; with the level, access and font the start gives.
    ''' </summary>
    Friend Shared Sub ShowLists()
        bFenneVikFullAccess = True
        GetParameterAccess(False)
        wAktLevel = GetMaxLevel(wDongleAccessMode)
        sFont.sName = sFontCourier
        sFont.wSize = 9
        DashboardSaveTests.ShowMain(gfrmMain)
        For i As Integer = 0 To 3
            wGlobalHandOver = CShort(i)
            frmLvwListe(i) = New frmSevList() With {.MdiParent = gfrmMain}
            frmLvwListe(i).Show()
        Next
        wGlobalHandOver = 0
        AllListsRebuild()
    End Sub

    Friend Shared Sub CloseLists()
        For i As Integer = 0 To 3
            frmLvwListe(i).Dispose()
            frmLvwListe(i) = Nothing
        Next
        bFenneVikFullAccess = True
        GetParameterAccess(False)
    End Sub

    ''' <summary>The row of parameter lNumber in its list.</summary>
    Friend Shared Function RowOf(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal lNumber As Integer) As Integer
        Return Enumerable.Range(flx.Rows.Fixed, flx.Rows.Count - flx.Rows.Fixed).First(Function(r) flx.Rows(r).UserData IsNot Nothing AndAlso CInt(flx.Rows(r).UserData) = GetParamIndexByNumber(lNumber))
    End Function

    ''' <summary>Types cKey into oControl as the user does (its KeyPress).</summary>
    Private Shared Sub Type(ByVal oControl As Control, ByVal cKey As Char)
        GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oControl, {New KeyPressEventArgs(cKey)})
    End Sub

    ''' <summary>
    ''' Regler > Zugriff: revoked at once, a digit typed into a list's value cell opens no editor;
    ''' granted after the question, it goes to the input line, whose value Enter writes to the unit.
    ''' </summary>
    <Fact>
    Public Sub AccessRevokedLeavesTheListsReadOnlyAndGrantedLetsTheUserWrite()
        oOnline.RunOnline(Sub()
                              ShowLists()
                              Try
                                  Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frmLvwListe(0)._sevList_0
                                  flx.Focus()
                                  flx.Select(RowOf(flx, 100), flx.Cols("Value").Index)
                                  Assert.Empty(Click(gfrmMain.MenuItemAccess))
                                  Type(flx, "1"c)
                                  Assert.Null(flx.Editor)
                                  Assert.False(gfrmMain.txtParaValue.Enabled)
                                  Assert.Equal({sLanguage(627) & vbNewLine & vbNewLine & sLanguage(635)}, Click(gfrmMain.MenuItemAccess, "OK"))
                                  Type(flx, "1"c)
                                  Assert.Equal("1", gfrmMain.txtParaValue.Text)
                                  gfrmMain.txtParaValue.Text = "1520"
                                  GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(gfrmMain.txtParaValue, {New KeyEventArgs(Keys.Enter)})
                                  Assert.Equal(1520.0, UnitValue(100))
                              Finally
                                  CloseLists()
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' Fenster opened (its drop-down shown, as a click on it shows it) with the four lists open, one
    ''' of them minimized: the menu lists each list under its title with its icon; a click on the
    ''' minimized list's entry brings that list back.
    ''' </summary>
    <Fact>
    Public Sub WindowMenuListsTheWindowsAndBringsBackAMinimizedOne()
        oOnline.RunOnline(Sub()
                              ShowLists()
                              Try
                                  frmLvwListe(1).WindowState = FormWindowState.Minimized
                                  gfrmMain.MenuWindow.ShowDropDown()
                                  Dim oEntries = gfrmMain.MenuWindow.DropDownItems.OfType(Of ToolStripMenuItem)().Where(Function(m) m.IsMdiWindowListEntry).ToList()
                                  Assert.Equal(frmLvwListe.Take(4).Select(Function(f) f.Text), oEntries.Select(Function(m) m.Text))
                                  Assert.All(oEntries, Sub(m) Assert.NotNull(m.Image))
                                  ' the user's click on the minimized list's entry
                                  Dim oBounds As Drawing.Rectangle = oEntries(1).Bounds
                                  Dim e As New MouseEventArgs(MouseButtons.Left, 1, oBounds.X + oBounds.Width \ 2, oBounds.Y + oBounds.Height \ 2, 0)
                                  For Each sEvent As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
                                      GetType(Control).GetMethod(sEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(gfrmMain.MenuWindow.DropDown, {e})
                                  Next
                                  Assert.Equal(FormWindowState.Normal, frmLvwListe(1).WindowState)
                              Finally
                                  gfrmMain.MenuWindow.HideDropDown()
                                  CloseLists()
                              End Try
                          End Sub)
    End Sub

    ''' <summary>The numbers of the parameters in the mask.</summary>
    Private Shared Function MaskNumbers() As Integer()
        Return sParams.Where(Function(p) p IsNot Nothing AndAlso p.bParamInMask).Select(Function(p) p.lNumber).ToArray()
    End Function

    ''' <summary>The numbers of the parameters the list shows.</summary>
    Private Shared Function Shown(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid) As Integer()
        Return Enumerable.Range(flx.Rows.Fixed, flx.Rows.Count - flx.Rows.Fixed).Where(Function(r) flx.Rows(r).Visible AndAlso flx.Rows(r).UserData IsNot Nothing).Select(Function(r) sParams(CInt(flx.Rows(r).UserData)).lNumber).ToArray()
    End Function

    ''' <summary>
    ''' Regler > Maske ein/aus and Maske löschen: the rows selected in the lists go into the mask,
    ''' which the lists then show alone, the menu checked, and Datei > Parameteradressen speichern
    ''' saves the mask's parameters alone; clearing empties the mask and switches it off, the lists
    ''' show all again.
    ''' </summary>
    <Fact>
    Public Sub MaskShowsTheSelectedRowsAndClearingEmptiesIt()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        oOnline.RunOnline(Sub()
                              ShowLists()
                              FileMenuTests.ReadStartSettings()
                              Try
                                  Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frmLvwListe(0)._sevList_0
                                  Dim lAll As Integer = Shown(flx).Length
                                  flx.Rows(RowOf(flx, 100)).Selected = True
                                  flx.Rows(RowOf(flx, 102)).Selected = True
                                  Click(gfrmMain.MenuItemToggleMask)
                                  Assert.Equal({100, 102}, MaskNumbers())
                                  Assert.Equal({100, 102}, Shown(flx))
                                  Assert.True(gfrmMain.MenuItemToggleMask.Checked)
                                  Assert.Empty(FileMenuTests.AsUser(Sub(frm) FileMenuTests.EnterFileName(frm, sFile), AddressOf gfrmMain.MenuItemSaveParamAddress.PerformClick))
                                  Assert.Equal({"100", "102"}, File.ReadAllLines(sFile).Where(Function(s) s <> "").Select(Function(s) s.Split(vbTab(0))(0)))
                                  Click(gfrmMain.MenuItemClearMask)
                                  Assert.Empty(MaskNumbers())
                                  Assert.Equal(lAll, Shown(flx).Length)
                                  Assert.False(gfrmMain.MenuItemToggleMask.Checked)
                              Finally
                                  If bMaskOn Then ToggleMask(False)
                                  CloseLists()
                                  FileMenuTests.ClearStartSettings()
                                  File.Delete(sFile)
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' Regler > Suchen/Filter: the filter leaves in the lists only the parameters whose names hold
    ''' the pattern, and off, all again; the search puts the parameter it finds into the input line.
    ''' </summary>
    <Fact>
    Public Sub FindAndFilterWindowFiltersTheListsAndFindsAParameter()
        oOnline.RunOnline(Sub()
                              ShowLists()
                              Try
                                  gfrmMain.MenuItemFilter.PerformClick()
                                  gfrmListFilter.tabFindAndFilter.SelectedIndex = 1
                                  gfrmListFilter._cmbSearchForText_1.Text = "speed"
                                  Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frmLvwListe(0)._sevList_0
                                  Dim lAll As Integer = Shown(flx).Length
                                  gfrmListFilter.chkFilterOn.CheckState = CheckState.Checked
                                  Assert.Equal({1, 100, 101, 102}, Shown(flx))
                                  gfrmListFilter.chkFilterOn.CheckState = CheckState.Unchecked
                                  Assert.Equal(lAll, Shown(flx).Length)
                                  gfrmListFilter.tabFindAndFilter.SelectedIndex = 0
                                  gfrmListFilter._cmbSearchForText_0.Text = "idle speed"
                                  gfrmListFilter.cmdSearch.PerformClick()
                                  Assert.Equal(101, lSelectedNumber)
                              Finally
                                  If gfrmListFilter IsNot Nothing Then gfrmListFilter.Close()
                                  gfrmListFilter = Nothing
                                  ToggleFilter(False)
                                  sParamFilterPattern = Nothing
                                  CloseLists()
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' Regler > Suchen/Filter with the mask on: the filter leaves the mask's rows as they are until
    ''' the mask filter is on, which filters them too.
    ''' </summary>
    <Fact>
    Public Sub MaskFilterFiltersTheMasksRows()
        oOnline.RunOnline(Sub()
                              ShowLists()
                              Try
                                  Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frmLvwListe(0)._sevList_0
                                  flx.Rows(RowOf(flx, 100)).Selected = True
                                  flx.Rows(RowOf(flx, 102)).Selected = True
                                  Click(gfrmMain.MenuItemToggleMask)
                                  gfrmMain.MenuItemFilter.PerformClick()
                                  gfrmListFilter.tabFindAndFilter.SelectedIndex = 1
                                  gfrmListFilter._cmbSearchForText_1.Text = "ramp"
                                  gfrmListFilter.chkFilterOn.CheckState = CheckState.Checked
                                  Assert.Equal({100, 102}, Shown(flx))
                                  gfrmListFilter.chkMaskFilterOn.CheckState = CheckState.Checked
                                  Assert.Equal({102}, Shown(flx))
                              Finally
                                  If gfrmListFilter IsNot Nothing Then gfrmListFilter.Close()
                                  gfrmListFilter = Nothing
                                  ToggleFilter(False)
                                  sParamFilterPattern = Nothing
                                  bMaskParamFilterOn = False
                                  If bMaskOn Then ToggleMask(False)
                                  CloseLists()
                              End Try
                          End Sub)
    End Sub

    ''' <summary>
    ''' Regler > Gemeinsamer Filter: the menu item shows the setting from the start; each click
    ''' switches the lists' common filter, checks the menu item as it is and keeps it for the next
    ''' start.
    ''' </summary>
    <Fact>
    Public Sub CommonFilterToggleSwitchesAndKeepsTheSetting()
        ' The setting as the start reads it on a fresh machine (LoadIniFile): on.
        bCommonListFilter = True
        oOnline.RunOnline(Sub()
                              Dim bOld As Boolean = bCommonListFilter
                              Assert.Equal(bOld, gfrmMain.MenuItemCommonFilterOnOff.Checked)
                              For Each bNew As Boolean In {Not bOld, bOld}
                                  Click(gfrmMain.MenuItemCommonFilterOnOff)
                                  Assert.Equal({bNew, bNew, bNew}, {bCommonListFilter, gfrmMain.MenuItemCommonFilterOnOff.Checked, CBool(GetRegistry("Options", "CommonFilterActive", Not bNew))})
                              Next
                          End Sub)
    End Sub

    ''' <summary>
    ''' A list's filter row, the menu of its editor (a right click in it): filter off switches the
    ''' lists' common filter off and unchecks Regler > Gemeinsamer Filter.
    ''' </summary>
    <Fact>
    Public Sub FilterRowMenuSwitchesTheCommonFilterOff()
        ' The settings as the start reads them on a fresh machine (LoadIniFile): filter row shown, common filter on.
        Dim bOldFilterRow As Boolean = bListFilterRow
        bListFilterRow = True
        bCommonListFilter = True
        oOnline.RunOnline(Sub()
                              ShowLists()
                              Try
                                  Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = frmLvwListe(0)._sevList_0
                                  FileMenuTests.ClickCell(flx, frmLvwListe(0).FilterRowIndex, 1)
                                  Dim ed As Control = flx.Editor
                                  ' The right click as Mono's X11 driver passes it on (WM_CONTEXTMENU). A text box menu of Mono's own,
                                  ' shown instead, holds the input until it is closed: it is closed after 5 s, so the test fails.
                                  Using oClose As New Threading.Timer(Sub() ed.BeginInvoke(Sub() GetType(ContextMenu).GetMethod("Hide", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(GetType(Control).GetField("context_menu", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ed), Nothing)), Nothing, 5000, Threading.Timeout.Infinite)
                                      GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ed, {Message.Create(ed.Handle, &H7B, ed.Handle, New IntPtr(-1))})
                                  End Using
                                  Assert.True(ed.ContextMenuStrip.Visible)
                                  ed.ContextMenuStrip.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = sLanguage(2101)).PerformClick()
                                  Assert.Equal({False, False}, {bCommonListFilter, gfrmMain.MenuItemCommonFilterOnOff.Checked})
                              Finally
                                  CloseLists()
                                  bListFilterRow = bOldFilterRow
                              End Try
                          End Sub)
    End Sub

    ''' <summary>Regler > Kalibrierdaten speichern: the unit saves its calibration data and the box says so.</summary>
    <Fact>
    Public Sub CalibrationDataIsSavedInTheUnit()
        oOnline.RunOnline(Sub()
                              Assert.Equal({sLanguage(1805)}, Click(gfrmMain.MenuItemSaveConfigData, "OK"))
                          End Sub)
    End Sub

    ''' <summary>Regler > Arbeitsdaten löschen: asked first, the unit erases its working data.</summary>
    <Fact>
    Public Sub WorkingDataIsClearedAfterTheQuestion()
        oOnline.RunOnline(Sub()
                              Assert.Equal({sLanguage(668), sLanguage(106)}, Click(gfrmMain.MenuItemClearWorkingData, "Yes", "OK"))
                          End Sub)
    End Sub

    ''' <summary>
    ''' Regler > Parameter speichern: a value set online is what the unit holds after a reset (the
    ''' automatic one other jobs run).
    ''' </summary>
    <Fact>
    Public Sub SaveInUnitKeepsTheValueOverAReset()
        oOnline.RunOnline(Sub()
                              Dim fValue As Double = UnitValue(100) + 10
                              Assert.True(SetValue(100, fValue))
                              Assert.Equal({sLanguage(114)}, Click(gfrmMain.MenuItemSaveParam, "OK"))
                              ResetControlUnit(True)
                              wGlobalHandOver = 0
                              Assert.Equal(fValue, UnitValue(100))
                          End Sub)
    End Sub

    ''' <summary>Regler > Reset: asked first, the unit drops a value not saved and the link comes back.</summary>
    <Fact>
    Public Sub ResetBringsBackTheSavedValue()
        oOnline.RunOnline(Sub()
                              Dim fSaved As Double = UnitValue(101)
                              Assert.True(SetValue(101, fSaved + 50))
                              Assert.Equal({sLanguage(404)}, Click(gfrmMain.MenuItemResetControlUnit, "Yes"))
                              wGlobalHandOver = 0
                              Assert.True(bOnline)
                              Assert.Equal(fSaved, UnitValue(101))
                          End Sub)
    End Sub

    ''' <summary>Regler > Sollwertabgleich: the setpoints are read from the unit and, asked, saved there.</summary>
    <Fact>
    Public Sub SetpointAdjustReadsTheSetpointsAndSavesThem()
        oOnline.RunOnline(Sub()
                              Assert.Equal({sLanguage(64), sLanguage(82), sLanguage(114)}, Click(gfrmMain.MenuItemSetpointAdjust, "OK", "Yes", "OK"))
                              Assert.Equal(1234.0, sParams(GetParamIndexByNumber(1100)).fValue)
                          End Sub, 1100)
    End Sub

    ''' <summary>Regler > Klicktest: a click starts the unit's click test, the next stops it; the menu item names what it will do.</summary>
    <Fact>
    Public Sub ClickTestStartsAndStops()
        oOnline.RunOnline(Sub()
                              Assert.Equal({sLanguage(225)}, Click(gfrmMain.MenuItemClickTest, "OK"))
                              Assert.Equal(sLanguage(224), gfrmMain.MenuItemClickTest.Text)
                              Assert.Equal({sLanguage(226)}, Click(gfrmMain.MenuItemClickTest, "OK"))
                              Assert.Equal(sLanguage(223), gfrmMain.MenuItemClickTest.Text)
                          End Sub)
    End Sub

    ''' <summary>Regler > Referenz-/Arbeitsseite: a value written on the reference page leaves the working page's value as it was.</summary>
    <Fact>
    Public Sub ReferencePageHoldsItsOwnValues()
        oOnline.RunOnline(Sub()
                              Try
                                  Dim fWork As Double = UnitValue(102)
                                  Assert.Equal({sLanguage(1305)}, Click(gfrmMain.MenuItemRefOrWorPage, "OK"))
                                  Assert.True(SetValue(102, fWork + 10))
                                  Assert.Equal({sLanguage(1339)}, Click(gfrmMain.MenuItemRefOrWorPage, "OK"))
                                  Assert.Equal(fWork, UnitValue(102))
                              Finally
                                  bRefOrWorkPage = False
                                  GetParameterAccess(False)
                              End Try
                          End Sub)
    End Sub

    ''' <summary>Regler > PIN löschen: asked first, the packager PIN stored on this PC is removed.</summary>
    <Fact>
    Public Sub ClearPinRemovesTheStoredPin()
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         SetRegistry("Packager", "SecurePIN", "1234")
                                         bPackagerSecurePIN = True
                                         Assert.Equal({sLanguage(1618), sLanguage(1620)}, Click(gfrmMain.MenuItemClearPin, "Yes", "OK"))
                                         Assert.Equal("", CStr(GetRegistry("Packager", "SecurePIN", "")))
                                         Assert.False(bPackagerSecurePIN)
                                     End Sub)
    End Sub

    ''' <summary>The lists' filter of no search text (the common filter's Nothing) is no filter, as CreateFilter's Else gives.</summary>
    <Fact>
    Public Sub FilterOfNoSearchTextIsNoFilter()
        Assert.Null(Params.CreateFilter(Nothing))
    End Sub

End Class
