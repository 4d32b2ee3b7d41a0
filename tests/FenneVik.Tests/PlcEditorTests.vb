Imports FenneVik

Public Class PlcEditorTests

    ''' <summary>
    ''' The unit's PLC description of the .par gives the editor its limits, common parameters and the
    ''' code version its library offers blocks for (a version of 0 leaves every library group empty).
    ''' </summary>
    <Fact>
    Public Sub PlcInfoOfTheParFileDescribesTheUnitsPlc()
        Dim sParFile() As String = {
            "[PLCInfo]",
            "enabledPlcCode=2200",
            "plcCodeRunning=1200",
            "Var=2210",
            "BinaryVar=2220",
            "MaxConfig=20,4,1,4,0,255,32",
            "Version=1",
            ""}

        Params.GetPLCCommonInfo(sParFile)

        With Params.sCommonPLC
            Assert.Equal(New Integer() {2200, 1200, 2210, 2220}, .commonParamsNumber)
            Assert.Equal(20, .MaxConfig.iNoOfParameters)
            Assert.Equal(32, .MaxConfig.iStackSize)
            Assert.Equal(1, .iVersion)
            Assert.True(.CanBeConfigured)
            Assert.Equal(20, .ParameterNumbers.Count)
        End With
    End Sub

End Class
