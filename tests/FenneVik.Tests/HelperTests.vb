Imports FenneVik

Public Class HelperTests

    <Theory>
    <InlineData("2.57.1.100", "2.57.1.126", True)>
    <InlineData("2.57.1.126", "2.57.1.126", False)>
    <InlineData("2.57.2", "2.57.1.126", False)>
    <InlineData("2.57", "2.57.0.1", True)>
    Public Sub IsOlderVersionComparesDottedVersions(sVersion As String, sCompareTo As String, bOlder As Boolean)
        Assert.Equal(bOlder, IsOlderVersion(sVersion, sCompareTo))
    End Sub

    <Fact>
    Public Sub ValueRangeCheckingPutsTheValueBackInRange()
        ' as LoadLanguageText checks the language index: 0..4, outside both ends 1
        Dim wLanguage As Short = 4
        HwParameters.Parameters.ValueRangeChecking(wLanguage, 0, 4, 1, 1)
        Assert.Equal(4S, wLanguage)
        wLanguage = 5
        HwParameters.Parameters.ValueRangeChecking(wLanguage, 0, 4, 1, 1)
        Assert.Equal(1S, wLanguage)
        ' as LoadIniFile checks the port: below 1 gives 1
        Dim wPort As Short = 0
        HwParameters.Parameters.ValueRangeChecking(wPort, 1, 255)
        Assert.Equal(1S, wPort)
    End Sub

End Class
