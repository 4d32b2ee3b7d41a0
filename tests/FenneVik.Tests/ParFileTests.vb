Imports FenneVik

Public Class ParFileTests

    <Fact>
    Public Sub ParameterListOfTheParFileFillsSParams()
        Dim sParFile() As String = {
            "[Unit]",
            "Hardware=2",
            "",
            "[ParameterList]",
            "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000",
            "# comment",
            "2100;Rated speed;rpm;2;2;0;4000;0;4000;0;1500",
            "",
            "[ErrorMemory]",
            "20;4"}

        ' GetParamList reads only the [ParameterList] section: the "# comment" line is skipped,
        ' the blank line ends the list, and the "20;4" line under [ErrorMemory] is never taken as
        ' a parameter.
        Params.GetParamList(sParFile)

        ' There are two parameter lines, and the test expects them at indices 1 and 2, so UBound
        ' is 2.
        Assert.Equal(2, UBound(Kommunikation.sParams))
        With Kommunikation.sParams(1)
            Assert.Equal(1, .lNumber)
            Assert.Equal("Engine speed", .sName)
            Assert.Equal("rpm", .sUnit)
            ' In "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000", field 7 (65535) is expected as
            ' fIntMax, field 9 (6553.5) as fParMax and the 0 before it as fParMin.
            Assert.Equal(0.0, .fParMin)
            Assert.Equal(6553.5, .fParMax)
            Assert.Equal(65535.0, .fIntMax)
            ' Field 10 holds 1 here, and the expected format "0.0" shows one decimal place.
            Assert.Equal("0.0", .sFormat)
        End With
        With Kommunikation.sParams(2)
            Assert.Equal(2100, .lNumber)
            Assert.Equal(2S, .wLevel)
            Assert.Equal(1S, .wListNumber)
            Assert.Equal(4000.0, .fParMax)
        End With
        ' ParamExist returns the table index of parameter 2100, which is 2 because it is the
        ' second line of the list.
        Assert.Equal(2, Params.ParamExist(2100))
    End Sub

    ''' <summary>ReadParFile, which reads the unit file's sections after its parameter list, reports a file it read as read.</summary>
    <Fact>
    Public Sub SectionsOfAParFileReadReportTrue()
        Assert.True(Params.ReadParFile({"[Unit]", "Hardware=2", "", "[ParameterList]", "1;Engine speed;rpm;1;1;0;65535;0;6553.5;1;15000", ""}))
    End Sub

End Class
