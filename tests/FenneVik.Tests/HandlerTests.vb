Imports FenneVik

''' <summary>
''' One test per kind of handler, through the form's own controls: the events are raised on the
''' controls (their protected On... methods), so the handler's wiring is tested with it. Offline,
''' SetValue writes the value into the parameter table.
''' </summary>
Public Class HandlerTests

    Private Shared ReadOnly sParFile() As String = {
        "[Unit]", "Hardware=2", "",
        "[ParameterList]",
        "100;Rated speed;rpm;2;2;0;4000;0;4000;0;1500",
        "300;Map X 1;rpm;2;2;0;4000;0;4000;0;500", "301;Map X 2;rpm;2;2;0;4000;0;4000;0;1000",
        "310;Map Y 1;%;2;2;0;1000;0;100;1;200", "311;Map Y 2;%;2;2;0;1000;0;100;1;500",
        "320;Map Z 1;%;2;2;0;1000;0;100;1;100", "321;Map Z 2;%;2;2;0;1000;0;100;1;110",
        "322;Map Z 3;%;2;2;0;1000;0;100;1;120", "323;Map Z 4;%;2;2;0;1000;0;100;1;130", "",
        "[Map]", "1 ""Test map"" ""Testkennfeld""", "X=300,301", "Y=310,311", "Z=320,321,322,323",
        "ChangeX=1", "ChangeY=1", "ChangeZ=1", ""}

    ''' <summary>Raises an event of oControl through its protected On... method sOnEvent (OnClick: as the user's click does).</summary>
    Friend Shared Sub Raise(ByVal oControl As Object, ByVal sOnEvent As String, ByVal e As EventArgs)
        oControl.GetType().GetMethod(sOnEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(oControl, {e})
    End Sub

    Private Shared Function Ctl(ByVal oForm As Form, ByVal sName As String) As Control
        Return oForm.Controls.Find(sName, True)(0)
    End Function

    Private Shared Function ValueOf(ByVal lNumber As Integer) As Double
        Return CDbl(sParams(GetParamIndexByNumber(lNumber)).fValue)
    End Function

    <Fact>
    Public Sub NumericFieldRefusesALetter()
        ModuleConfigTests.LoadDefinition(sParFile)
        lSelectedNumber = 100
        Using oMain As New frmMain()
            Dim oLetter As New KeyPressEventArgs("a"c), oDigit As New KeyPressEventArgs("5"c)
            Raise(Ctl(oMain, "txtParaValue"), "OnKeyPress", oLetter)
            Raise(Ctl(oMain, "txtParaValue"), "OnKeyPress", oDigit)
            Assert.True(oLetter.Handled)
            Assert.False(oDigit.Handled)
        End Using
    End Sub

    <Fact>
    Public Sub ArrowKeyStepsTheValueAndEnterWritesTheTypedOne()
        ModuleConfigTests.LoadDefinition(sParFile)
        lSelectedNumber = 0
        Using oMain As New frmMain()
            gfrmMain = oMain
            Try
                ' The parameter picked into the input line is the one the keys work on.
                Params.SetParamInInputLine(100)
                Dim oBox As Control = Ctl(oMain, "txtParaValue")
                Dim fBefore As Double = ValueOf(100)
                Raise(oBox, "OnKeyDown", New KeyEventArgs(Keys.Up))
                Assert.Equal(fBefore + 1, ValueOf(100))
                oBox.Text = "1555"
                Raise(oBox, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Assert.Equal(1555, ValueOf(100))
            Finally
                gfrmMain = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>Ctrl+Up/Ctrl+Down in the number box jump to the next/previous hundred, also from a number whose last two digits are 50 or more.</summary>
    <Theory>
    <InlineData(Keys.Up, 150, 250)>
    <InlineData(Keys.Down, 350, 150)>
    Public Sub CtrlArrowInTheNumberBoxJumpsAHundred(ByVal eKey As Keys, ByVal lFrom As Integer, ByVal lTo As Integer)
        ModuleConfigTests.LoadDefinition("[Unit]", "Hardware=2", "", "[ParameterList]", "150;A;rpm;2;2;0;4000;0;4000;0;1",
                                         "250;B;rpm;2;2;0;4000;0;4000;0;1", "350;C;rpm;2;2;0;4000;0;4000;0;1", "")
        lSelectedNumber = lFrom
        Using oMain As New frmMain()
            gfrmMain = oMain
            Try
                Raise(Ctl(oMain, "txtParaNummer"), "OnKeyDown", New KeyEventArgs(eKey Or Keys.Control))
                Assert.Equal(lTo, lSelectedNumber)
            Finally
                gfrmMain = Nothing
            End Try
        End Using
    End Sub

    ''' <summary>The map window as Kennfeld opens it, for a user with full access.</summary>
    Private Shared Function ShowMap() As frmMap
        ' The map link list, as the program prepares it (GetProblems) before it reads a unit's file: without it GetMapDefinition drops the map.
        ReDim sMapLink(0)
        ModuleConfigTests.LoadDefinition(sParFile)
        lGlobalHandOver = 0
        wGlobalHandOver = 0
        bFenneVikFullAccess = True
        Params.GetParameterAccess(False)
        gfrmMain = New frmMain()
        Dim oMap As New frmMap()
        oMap.Show()
        Return oMap
    End Function

    Private Shared Sub CloseMap(ByVal oMap As frmMap)
        ' Closed first, as the user closes it: its FormClosed clears bEditMapActive (Dispose alone doesn't under Mono).
        oMap.Close()
        oMap.Dispose()
        gfrmMain.Dispose()
        gfrmMain = Nothing
        bFenneVikFullAccess = False
        Params.GetParameterAccess(False)
    End Sub

    ''' <summary>
    ''' The map's chart holds the map; the first field cell edited in the grid (Enter in the
    ''' grid's editor) is drawn at once and written by Send all.
    ''' </summary>
    <Fact>
    Public Sub EditedMapCellIsWrittenBySendAndDrawn()
        Dim oMap As frmMap = ShowMap()
        Try
            CType(Ctl(oMap, "cmdEditValues"), Button).PerformClick()
            Dim oChart As C1.Win.C1Chart3D.C1Chart3D = CType(Ctl(oMap, "Chrt3D"), C1.Win.C1Chart3D.C1Chart3D)
            Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(Ctl(oMap, "FlxGrd"), C1.Win.C1FlexGrid.C1FlexGrid)
            Dim oBefore As Object = oChart.ChartGroups(0).ChartData.SetGrid
            Assert.NotNull(oBefore)
            Assert.True(oGrid.StartEditing(1, 1))
            oGrid.Editor.Text = "33"
            Raise(oGrid.Editor, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            Assert.NotSame(oBefore, oChart.ChartGroups(0).ChartData.SetGrid)
            Assert.NotEqual(33.0, ValueOf(320))
            CType(Ctl(oMap, "cmdSendData"), Button).PerformClick()
            Assert.Equal(33.0, ValueOf(320))
        Finally
            CloseMap(oMap)
        End Try
    End Sub

    ''' <summary>In a map whose Z may not change, deleting the first Y line sets the last Y back to its default (the top of its range), as for X, and Send all writes it.</summary>
    <Fact>
    Public Sub DeletedYLineLeavesTheLastYAtItsDefault()
        ReDim sMapLink(0)
        ModuleConfigTests.LoadDefinition(sParFile.Select(Function(s) If(s = "ChangeZ=1", "ChangeZ=0", s)).ToArray())
        sParams(GetParamIndexByNumber(310)).fValue = 20
        sParams(GetParamIndexByNumber(311)).fValue = 50
        lGlobalHandOver = 0
        wGlobalHandOver = 0
        bFenneVikFullAccess = True
        Params.GetParameterAccess(False)
        gfrmMain = New frmMain()
        Dim oMap As New frmMap()
        oMap.Show()
        Try
            CType(Ctl(oMap, "cmdEditValues"), Button).PerformClick()
            Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(Ctl(oMap, "FlxGrd"), C1.Win.C1FlexGrid.C1FlexGrid)
            Assert.True(oGrid.StartEditing(1, 0))
            CType(Ctl(oMap, "cmdDelete"), Button).PerformClick()
            CType(Ctl(oMap, "cmdSendData"), Button).PerformClick()
            Assert.Equal(100.0, ValueOf(311))
        Finally
            CloseMap(oMap)
        End Try
    End Sub

    ''' <summary>Online, the map's timer reads the instruments; a unit without them has none to read.</summary>
    <Fact>
    Public Sub MapTimerTicksOnlineWithoutInstruments()
        Dim oMap As frmMap = ShowMap()
        Dim oTimer As Timer = CType(GetType(frmMap).GetField("_tmr3DMap", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(oMap), Timer)
        bOnline = True
        Try
            Raise(oTimer, "OnTick", EventArgs.Empty)
        Finally
            bOnline = False
            CloseMap(oMap)
        End Try
    End Sub

End Class
