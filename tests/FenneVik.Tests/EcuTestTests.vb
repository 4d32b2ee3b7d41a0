Imports FenneVik

''' <summary>
''' The ECU test script (modEcuTest) as a console run executes its lines: ParseLine with the
''' parser of nFunct (muParser through libmuparser).
''' </summary>
Public Class EcuTestTests

    Private Sub NewScript()
        lSciHandle = 0
        bEcuTestConsole = False
        muResultText = ""
        InitKeywords()
        InitDefines()
    End Sub

    <Fact>
    Public Sub IncrementLineAddsOne()
        NewScript()
        ParseLine("Dim i", 0, "Dim", 0, True)
        ParseLine("i++", 1, "i", 0, False)
        ParseLine("i++", 2, "i", 0, False)
        Assert.Equal(2.0, nFunct.GetVarValue("i"))
    End Sub

    <Fact>
    Public Sub SquareBracketsReadTheParameterTable()
        Dim sSaved() As Kommunikation.Parameter = Kommunikation.sParams
        Try
            Kommunikation.sParams = {Nothing, New Kommunikation.Parameter With {.lNumber = 100, .fValue = 42}}
            Kommunikation.BuildParamIndex()
            bVersionInit = True
            bOnline = False
            NewScript()
            ParseLine("Dim x", 0, "Dim", 0, True)
            ParseLine("x = [100] + 1", 1, "x", 0, False)
            Assert.Equal(43.0, nFunct.GetVarValue("x"))
            Assert.Equal(0, lErrorCounter)

            ' A parameter the definition lacks is a line error in the log.
            ParseLine("x = [101]", 2, "x", 0, False)
            Assert.Equal(1, lErrorCounter)
            Assert.Contains("Parameter 101 does not exist", sEcuLogText.ToString)
        Finally
            bVersionInit = False
            Kommunikation.sParams = sSaved
            Kommunikation.BuildParamIndex()
        End Try
    End Sub

End Class
