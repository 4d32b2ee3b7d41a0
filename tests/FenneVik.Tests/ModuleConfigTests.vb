Imports FenneVik

''' <summary>
''' The device-module configuration screens (Regler > Konfiguration): each fills its grid from the
''' parameters of the .par definition that its module uses and writes an edited value to the
''' parameter (offline: the loaded table).
''' </summary>
Public Class ModuleConfigTests

    Private Shared ReadOnly sParFile() As String = {
        "[ParameterList]",
        "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000",
        "3010;PWM output 1 assignment;;2;2;0;65535;0;65535;0;2",
        "3011;PWM output 2 assignment;;2;2;0;65535;0;65535;0;0",
        "3020;PWM output 1 frequency;Hz;2;2;0;10000;0;1000;1;2000",
        "3100;Common output 1 assignment;;2;2;0;65535;0;65535;0;1",
        "3101;Common output 2 assignment;;2;2;0;65535;0;65535;0;2",
        "3110;Common output 1 value;%;2;2;0;1000;0;100;1;0",
        "3111;Common output 2 value;%;2;2;0;1000;0;100;1;0",
        "3120;Common output 1 destination;;2;2;0;255;0;255;0;0",
        "3121;Common output 2 destination;;2;2;0;255;0;255;0;1",
        "3200;DO collection entry 1 assignment;;2;2;0;65535;0;65535;0;0",
        "3201;DO collection entry 2 assignment;;2;2;0;65535;0;65535;0;0",
        "3202;DO collection entry 3 assignment;;2;2;0;65535;0;65535;0;0",
        "3203;DO collection entry 4 assignment;;2;2;0;65535;0;65535;0;0",
        "3210;DO collection entry 1 value;;2;2;0;65535;0;65535;0;0",
        "3211;DO collection entry 2 value;;2;2;0;65535;0;65535;0;0",
        "3212;DO collection entry 3 value;;2;2;0;65535;0;65535;0;0",
        "3213;DO collection entry 4 value;;2;2;0;65535;0;65535;0;0",
        "3300;PE module error mask;;2;2;0;65535;0;65535;0;0",
        "22000;I/O channel 1 function;;2;3;0;40;0;40;0;1",
        "22001;I/O channel 2 function;;2;3;0;40;0;40;0;2",
        "22200;Other parameter;;2;3;0;40;0;40;0;0",
        "",
        "[InOutList]",
        "wMaxPWMOut=2",
        "lPWMOutTab=3010,3011",
        "lPWMOutFrequencyTab=3020",
        "wMaxCommonOutputCount=2",
        "lCommonOutputFirstAssign=3100",
        "lCommonOutputFirstValue=3110",
        "lCommonOutputFirstDestination=3120",
        "wMaxCollection=2",
        "wMaxCollectionCount=2",
        "lCollectionFirstAssign=3200",
        "lCollectionFirstValue=3210",
        "lCanErrorMaskPEModul=3300",
        "",
        "[ErrorMask]",
        "1 ""PE module"" 3300",
        "0 ""Modul fehlt"" ""Module missing""",
        "1 ""Übertemperatur"" ""Overtemperature""",
        "",
        "[End]"}

    ''' <summary>
    ''' Loads the definition sFile as the program does when it opens the unit's .par file (its
    ''' parameter list, [InOutList], number tables and sections), offline, with the language texts,
    ''' for a user with full access; the other test classes load theirs through it too.
    ''' </summary>
    Friend Shared Sub LoadDefinition(ByVal ParamArray sFile() As String)
        sApplicationPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
        wLanguageIndex = 1
        Files.GetLanguageText()
        bOnline = False
        bFenneVikFullAccess = True
        wAktLevel = 4
        sInOutChannel = Nothing
        sInOutChannel.Initialize()
        Params.GetParamList(sFile)
        Params.GetInOutList(sFile, sInOutChannel, 7)
        Params.GetParNumbers(sFile)
        ' The link lists ReadParFile adds the curves and maps to, emptied first as GetProblems does.
        ReDim sCurveLink(0)
        ReDim sMapLink(0)
        Params.ReadParFile(sFile)
    End Sub

    ''' <summary>The numbers in the grid's rows, in row order.</summary>
    Private Shared Function RowNumbers(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid) As Integer()
        Return Enumerable.Range(flx.Rows.Fixed, flx.Rows.Count - flx.Rows.Fixed).Select(Function(r) CInt(flx.Rows(r).UserData)).ToArray()
    End Function

    ''' <summary>Types a value into the value cell of row lRow as the user does.</summary>
    Private Shared Sub EditValue(ByVal flx As C1.Win.C1FlexGrid.C1FlexGrid, ByVal lRow As Integer, ByVal sText As String)
        Assert.True(flx.StartEditing(lRow, modConfigGrid.eConfigGridCols.Value))
        flx.Editor.Text = sText
        flx.FinishEditing()
    End Sub

    Private Shared Function Value(ByVal lNumber As Integer) As Double
        Return sParams(Params.ParamExist(lNumber)).fValue
    End Function

    ''' <summary>XIOS (and the other I/O modules): channel n is the parameter ConfigBase + n.</summary>
    <Fact>
    Public Sub ModuleScreenListsItsChannelParametersAndWritesAnEditedFunction()
        LoadDefinition(sParFile)
        Dim frm As New frmXIOSConfig()
        Try
            frm.Show()
            Assert.Equal({22000, 22001}, RowNumbers(frm.flxGrd))
            Assert.Equal("I/O channel 2 function", CStr(frm.flxGrd(2, modConfigGrid.eConfigGridCols.Name)))
            EditValue(frm.flxGrd, 2, "5")
            Assert.Equal(5.0, Value(22001))
            Assert.Equal("5", CStr(frm.flxGrd(2, modConfigGrid.eConfigGridCols.Value)))
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>frmDAConfig(1): the PWM outputs and their frequencies from the [InOutList] tables.</summary>
    <Fact>
    Public Sub PwmOutputScreenListsTheOutputTablesOfTheUnit()
        LoadDefinition(sParFile)
        wGlobalHandOver = eOutputsOn.ePWMOut
        Dim frm As New frmConfigOutputs()
        Try
            frm.Show()
            Assert.Equal(-1, wGlobalReturnValue)
            Assert.Equal({3010, 3011, 3020}, RowNumbers(frm.flxGrd))
            EditValue(frm.flxGrd, 3, "50")
            Assert.Equal(50.0, Value(3020))
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>Each common output has its assignment, value and destination parameter.</summary>
    <Fact>
    Public Sub CommonOutputScreenListsAssignmentValueAndDestinationPerOutput()
        LoadDefinition(sParFile)
        Dim frm As New frmConfigCommonOutputs()
        Try
            frm.Show()
            Assert.Equal({3100, 3110, 3120, 3101, 3111, 3121}, RowNumbers(frm.flxGrd))
            EditValue(frm.flxGrd, 6, "0")
            Assert.Equal(0.0, Value(3121))
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>Regler > Konfiguration > DO collection: collection k holds the entries from k * wMaxCollection on.</summary>
    <Fact>
    Public Sub DOCollectionScreenListsTheEntriesOfItsCollection()
        LoadDefinition(sParFile)
        ' The window's caption comes from the main window's menu item.
        Dim frmOldMain As frmMain = gfrmMain
        gfrmMain = New frmMain()
        wActDOColl = 1
        ReDim frmDOColl(1)
        ReDim bActiveDOColl(1)
        Dim frm As New frmConfigDOColl()
        Try
            frm.Show()
            Assert.Equal({3202, 3212, 3203, 3213}, RowNumbers(frm.FlxGrd))
            EditValue(frm.FlxGrd, 1, "3")
            Assert.Equal(3.0, Value(3202))
        Finally
            frm.Close()
            frm.Dispose()
            gfrmMain.Dispose()
            gfrmMain = frmOldMain
        End Try
    End Sub

    ''' <summary>
    ''' frmConfigHZMCAN's error configuration: the mask bits listed with their .par texts, ticked as
    ''' the mask holds them; OK hands back the new mask, bits 14 and 15 unchanged.
    ''' </summary>
    <Fact>
    Public Sub ErrorBitDialogHandsBackTheTickedMask()
        LoadDefinition(sParFile)
        sParams(Params.ParamExist(3300)).fValue = &HC001
        wGlobalHandOver = 1
        lGlobalHandOver = 0
        fGlobalHandOver1 = 1
        Dim frm As New frmErrorBit()
        Try
            frm.Show()
            Assert.Equal(14, frm.lstBits.Items.Count)
            Assert.Contains("temperatur", CStr(frm.lstBits.Items(1)).ToLower())
            Assert.Equal({0}, frm.lstBits.CheckedIndices.Cast(Of Integer)().ToArray())
            frm.lstBits.SetItemChecked(0, False)
            frm.lstBits.SetItemChecked(1, True)
            frm.cmdOk.PerformClick()
            Assert.Equal(1, wGlobalReturnValue)
            Assert.Equal(CDbl(&HC002), CDbl(fGlobalHandOver1))
        Finally
            frm.Dispose()
        End Try
    End Sub

End Class
