Imports System.Reflection
Imports FenneVik

''' <summary>
''' Regler > Konfiguration: Schalterfunktionen shows what it wrote and refuses a unit without
''' switches; Bit-Kollektion shows each bit's assigned parameter when it opens.
''' </summary>
Public Class ConfigRefreshTests
    Implements IDisposable

    ''' <summary>Leaves the table, the capabilities and the window pointer as a fresh start has them.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        bVersionInit = False
        sGovernor.bBitCollectionAllPar = False
        sGovernor.bBrokenWireDetectionOnBoard = False
        gfrmConfigSwitchFunctions = Nothing
        sDesktopFont = Nothing
        If gfrmMain IsNot Nothing Then gfrmMain.Dispose()
        gfrmMain = Nothing
    End Sub

    ''' <summary>Loads the definition as ModuleConfigTests does; the access, the LEDs and the desktop font the start gives and a main window to centre on.</summary>
    Private Shared Sub LoadDefinition(ByVal ParamArray sParFile() As String)
        ModuleConfigTests.LoadDefinition(sParFile)
        GetParameterAccess(False)
        If myLEDs.Count = 0 Then InitLED()
        sDesktopFont.sName = sFontMSSansSerif
        sDesktopFont.wSize = 8
        gfrmMain = New frmMain()
    End Sub

    ''' <summary>Schalterfunktionen: an input chosen in the combo is written and shown at once in the combo and the switch's row.</summary>
    <Fact>
    Public Sub SwitchFunctionsShowTheChosenInputAtOnce()
        LoadDefinition("[ParameterList]", "810;Switch start;;1;1;0;1;0;1;0;0", "2810;Switch start input;;2;2;0;8;0;8;0;1", "",
                       "[InOutList]", "wMaxDigitalIn=4", "sSwitchNumberRange.X=810", "sSwitchNumberRange.Y=810", "")
        Dim frm As New frmConfigSwitchFunctions()
        Try
            frm.Show()
            ' As the window's first timer tick does once it has loaded.
            GetType(frmConfigSwitchFunctions).GetField("bInit", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, False)
            frm.cmbSwitchInNum(0).SelectedIndex = 4
            Assert.Equal(4.0, sParams(Params.ParamExist(2810)).fValue)
            Assert.Equal("4", frm.cmbSwitchInNum(0).Text)
            Assert.Equal("4", CStr(frm.FlxGrd(2, frm.FlxGrd.Cols("DI No.").Index)))
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Schalterfunktionen, broken-wire detection: on a unit with switches over analog inputs the box
    ''' of that frame writes the switch's detection parameter, on a unit that detects broken wires on
    ''' board the box of the digital inputs' frame.
    ''' </summary>
    <Fact>
    Public Sub SwitchFunctionsWriteTheBrokenWireDetection()
        LoadDefinition("[ParameterList]", "810;Switch start;;1;1;0;1;0;1;0;0", "2810;Switch start input;;2;2;0;8;0;8;0;1",
                       "7810;Switch start broken-wire detection;;2;2;0;1;0;1;0;0", "",
                       "[InOutList]", "wMaxDigitalIn=4", "bSwitchOverAI=1", "sSwitchNumberRange.X=810", "sSwitchNumberRange.Y=810", "")
        For Each bOnBoard As Boolean In {False, True}
            sGovernor.bBrokenWireDetectionOnBoard = bOnBoard
            Dim frm As New frmConfigSwitchFunctions()
            Try
                frm.Show()
                ' As the window's first timer tick does once it has loaded.
                GetType(frmConfigSwitchFunctions).GetField("bInit", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, False)
                Dim chkBox As CheckBox = If(bOnBoard, frm.chkBrokenWireDetectionIntern, frm.chkBrokenWireDetection)
                Assert.True(chkBox.Visible)
                HandlerTests.Raise(chkBox, "OnClick", EventArgs.Empty)
                Assert.Equal(If(bOnBoard, 0.0, 1.0), sParams(Params.ParamExist(7810)).fValue)
            Finally
                frm.Close()
                frm.Dispose()
            End Try
        Next
    End Sub

    ''' <summary>Schalterfunktionen on a unit file that declares no switch range nor switches: the window disables itself for its caller to close.</summary>
    <Fact>
    Public Sub SwitchFunctionsRefuseAUnitWithoutSwitches()
        LoadDefinition("[ParameterList]", "810;Switch start;;1;1;0;1;0;1;0;0", "3590;Bit collection 1;;1;1;0;65535;0;65535;0;6", "")
        Dim frm As New frmConfigSwitchFunctions()
        Try
            frm.Show()
            Assert.False(frm.Enabled)
        Finally
            frm.Enabled = True
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Bit-Kollektion: each bit's combo shows the parameter assigned to it when the window opens,
    ''' and that of the collection picked.
    ''' </summary>
    <Fact>
    Public Sub BitCollectionShowsTheAssignedParameterOfEachBit()
        LoadDefinition("[ParameterList]", "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000", "810;Switch start;;1;1;0;1;0;1;0;0",
                       "4700;Bit collection 1 bit 0;;2;2;0;65535;0;65535;0;810", "4716;Bit collection 2 bit 0;;2;2;0;65535;0;65535;0;1", "",
                       "[InOutList]", "wMaxBitCollNumber=2", "lBitCollValueParam=3590", "lBitCollAssignParam=4700", "")
        sGovernor.bBitCollectionAllPar = True
        sParams(Params.ParamExist(4700)).fValue = 810
        sParams(Params.ParamExist(4716)).fValue = 1
        Dim frm As New frmConfigBitCollection()
        Try
            frm.Show()
            Dim oCombos = CType(GetType(frmConfigBitCollection).GetField("CmbBoxList", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), List(Of C1.Win.C1List.C1Combo))
            ' Slot 1 holds bit 0 (see CreateCombo).
            Assert.Equal("810  Switch start", oCombos(1).Text)
            frm.cmbCollectionNum.SelectedIndex = 1
            Assert.Equal("1  Engine speed", oCombos(1).Text)
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>Bit-Kollektion: a digit typed behind the name a bit's combo shows is taken, not a crash.</summary>
    <Fact>
    Public Sub BitCollectionTakesADigitTypedBehindTheName()
        LoadDefinition("[ParameterList]", "810;Switch start;;1;1;0;1;0;1;0;0", "4700;Bit collection 1 bit 0;;2;2;0;65535;0;65535;0;810", "",
                       "[InOutList]", "wMaxBitCollNumber=1", "lBitCollValueParam=3590", "lBitCollAssignParam=4700", "")
        sGovernor.bBitCollectionAllPar = True
        sParams(Params.ParamExist(4700)).fValue = 810
        Dim frm As New frmConfigBitCollection()
        Try
            frm.Show()
            Dim oCombo = CType(GetType(frmConfigBitCollection).GetField("CmbBoxList", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), List(Of C1.Win.C1List.C1Combo))(1)
            oCombo.SelectionStart = oCombo.Text.Length
            Dim e As New KeyPressEventArgs("1"c)
            HandlerTests.Raise(oCombo, "OnKeyPress", e)
            Assert.True(e.Handled)
        Finally
            frm.Close()
            frm.Dispose()
        End Try
    End Sub

End Class
