Imports System.Reflection
Imports FenneVik

''' <summary>
''' Grafik > Dashboard, opened as the program opens it (InitDashboard): controls bound to the unit's
''' parameters through the property grid are saved as .dsh and come back with their bindings; in
''' demo mode editing and saving stay off.
''' </summary>
Public Class DashboardSaveTests
    Implements IDisposable

    ''' <summary>The texts of the message boxes oUser has closed.</summary>
    Private ReadOnly oBoxes As New List(Of String)
    Private oUser As Timer

    Private Shared Function Member(ByVal oObject As Object, ByVal sName As String) As Object
        Return oObject.GetType().GetField(sName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(oObject)
    End Function

    ''' <summary>The main window (frm, else a new one) on screen, without the program start its Load runs (once per process).</summary>
    Friend Shared Sub ShowMain(Optional ByVal frm As frmMain = Nothing)
        gfrmMain = If(frm, New frmMain())
        RemoveHandler gfrmMain.Load, AddressOf gfrmMain.frmMain_Load
        gfrmMain.Show()
    End Sub

    ''' <summary>
    ''' The start as frmMain's Load makes it: texts, dongle (demo mode, as no key is found), settings,
    ''' GlobalInit; the main window (frmWindow, else a new one) on screen. Any message box is then
    ''' noted and closed.
    ''' </summary>
    Private Sub StartProgram(Optional ByVal frmWindow As frmMain = Nothing)
        sApplicationPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        wLanguageIndex = 1
        Files.GetLanguageText()
        Hardlock.InitDongle()
        Files.LoadIniFile()
        MainModule.GlobalInit()
        ShowMain(frmWindow)
        oUser = OnlineToolTests.BoxUser(oBoxes, Nothing)
        oUser.Start()
    End Sub

    ''' <summary>Closes the dashboard while oUser still answers its boxes, then stops oUser.</summary>
    Private Sub CloseDashboard()
        If frmDash IsNot Nothing Then frmDash.Close()
        frmDash = Nothing
        If oUser IsNot Nothing Then oUser.Dispose()
        oUser = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseDashboard()
        If gfrmMain IsNot Nothing Then gfrmMain.Dispose()
        gfrmMain = Nothing
    End Sub

    Private Shared Function Child(ByVal oItem As GridItem, ByVal sLabel As String) As GridItem
        For Each oSub As GridItem In oItem.GridItems
            If oSub.Label = sLabel Then Return oSub
            If oSub.GridItemType = GridItemType.Category AndAlso Child(oSub, sLabel) IsNot Nothing Then Return Child(oSub, sLabel)
        Next
        Return Nothing
    End Function

    ''' <summary>Types sValue into the grid row at sPath (labels under the selected object): Mono's grid entry SetValue, as its edit box does.</summary>
    Private Shared Sub SetInGrid(ByVal oGrid As PropertyGrid, ByVal sPath As String, ByVal sValue As String)
        Dim oItem As GridItem = oGrid.SelectedGridItem
        Do While oItem.Parent IsNot Nothing
            oItem = oItem.Parent
        Loop
        For Each sLabel As String In sPath.Split("/"c)
            oItem = Child(oItem, sLabel)
            Assert.True(oItem IsNot Nothing, sPath)
        Next
        oGrid.SelectedGridItem = oItem
        oItem.GetType().GetMethod("SetValue", {GetType(Object), GetType(String).MakeByRefType()}).Invoke(oItem, {sValue, Nothing})
    End Sub

    <Fact>
    Public Sub BoundGaugePointerAndTextBoxSaveAndOpenWithTheirBindings()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "dsh_" & Guid.NewGuid().ToString("N") & ".dsh")
        ' The demo mode of the start only this test then clears, as dashboard editing is refused in demo mode.
        StartProgram()
        Definitionen.bDemoVersion = False
        Params.GetParamList({"[ParameterList]", "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000", "3;Battery voltage;V;1;1;0;4000;0;40;2;2450", ""})
        modDashboard.InitDashboard()
        Try
            Dim oGrid As PropertyGrid = CType(Member(Member(frmDash, "userPropertyGrid"), "propertyGrid1"), PropertyGrid)
            CType(Member(frmDash, "ribbonToggleButton1"), C1.Win.Ribbon.RibbonToggleButton).PerformClick()
            CType(Member(frmDash, "ribbonButton70"), C1.Win.Ribbon.RibbonButton).PerformClick()
            SetInGrid(oGrid, "ParameterNumber", "1")
            SetInGrid(oGrid, "Pointer/pointer1/ParameterPointer/ParameterNumber", "3")
            CType(Member(frmDash, "ribbonButton10"), C1.Win.Ribbon.RibbonButton).PerformClick()
            SetInGrid(oGrid, "ParameterNumber", "3")
            WinDashboard.Dashboard.Global.CurrentFile = sFile

            frmDash.RibbonButton3_Click(Nothing, EventArgs.Empty)
            frmDash.ReloadDashboard()

            Assert.Empty(oBoxes)
            Dim oPage As Object = GetType(WinDashboard.Dashboard.Global).GetField("ActivePage", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
            Assert.Equal(1, oPage.Gauge1s(0).Parameter.lNumber)
            Assert.Equal("3", oPage.Gauge1s(0).Pointer.pointer1.ParameterPointer.ParameterNumber)
            Assert.IsType(Of Kommunikation.Parameter)(oPage.Textboxes(0).Parameter)
            Assert.Equal(3, oPage.Textboxes(0).Parameter.lNumber)
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>
    ''' In demo mode, as the start has it (InitDongle finds no key), Grafik > Dashboard opens with its
    ''' demo notice, and its edit toggle and save button stay off. On a thread of its own (RunInProgram),
    ''' as a quit message an earlier test left would end the notice's modal loop at once.
    ''' </summary>
    <Fact>
    Public Sub DashboardInDemoModeShowsItsNoticeAndLeavesEditingAndSavingOff()
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
            Sub()
                StartProgram(gfrmMain)
                Try
                    Assert.True(Definitionen.bDemoVersion)

                    gfrmMain.MenuItemDashboard.PerformClick()

                    Assert.True(frmDash.Visible)
                    Assert.Equal({sLanguage(2103)}, oBoxes)
                    Assert.False(CType(Member(frmDash, "ribbonToggleButton1"), C1.Win.Ribbon.RibbonToggleButton).Enabled)
                    Assert.False(CType(Member(frmDash, "ribbonButton3"), C1.Win.Ribbon.RibbonButton).Enabled)
                    Assert.False(WinDashboard.Dashboard.Global.IsEditMode)
                Finally
                    CloseDashboard()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' A window's lock button (LockUnlockWindow, as the dashboard, the graphs, the record viewer and the
    ''' description window call it): the window leaves the main window, can be moved, and docks again.
    ''' </summary>
    <Fact>
    Public Sub LockUnlockWindowUndocksAndDocksAgain()
        ShowMain()
        Dim frm As New Form With {.MdiParent = gfrmMain}
        Dim hClient As Long = 0
        Try
            frm.Show()
            LockUnlockWindow(frm, hClient, "CurveT")
            Assert.Equal(1, hClient)
            Assert.Null(frm.MdiParent)
            frm.Location = New Drawing.Point(40, 30)
            LockUnlockWindow(frm, hClient, "CurveT")
            Assert.Equal(0, hClient)
            Assert.Same(gfrmMain, frm.MdiParent)
        Finally
            frm.Dispose()
            gfrmMain.Dispose()
            gfrmMain = Nothing
        End Try
    End Sub

End Class
