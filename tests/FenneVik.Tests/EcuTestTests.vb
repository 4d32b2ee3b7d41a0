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
        ' As BeginTest does.
        lErrorCounter = 0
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

    <Fact>
    Public Sub Intpol2DInterpolatesTheParameterCurve()
        Dim sSaved() As Kommunikation.Parameter = Kommunikation.sParams
        Try
            ' X points 200..202 (0, 10, 20), Y points 210..212 (0, 100, 400).
            Dim oList As New List(Of Kommunikation.Parameter) From {Nothing}
            For Each oPoint In {New With {.l = 200, .f = 0.0}, New With {.l = 201, .f = 10.0}, New With {.l = 202, .f = 20.0},
                                New With {.l = 210, .f = 0.0}, New With {.l = 211, .f = 100.0}, New With {.l = 212, .f = 400.0}}
                oList.Add(New Kommunikation.Parameter With {.lNumber = oPoint.l, .fValue = oPoint.f})
            Next
            Kommunikation.sParams = oList.ToArray
            Kommunikation.BuildParamIndex()
            bVersionInit = True
            bOnline = False
            NewScript()
            ParseLine("Dim y", 0, "Dim", 0, True)
            ParseLine("y = Intpol2D(15, 200, 210)", 1, "y", 0, False)
            Assert.Equal(250.0, nFunct.GetVarValue("y"))
            ' Beyond the last point the curve keeps its last value.
            ParseLine("y = Intpol2D(30, 200, 210)", 2, "y", 0, False)
            Assert.Equal(400.0, nFunct.GetVarValue("y"))
        Finally
            bVersionInit = False
            Kommunikation.sParams = sSaved
            Kommunikation.BuildParamIndex()
        End Try
    End Sub

End Class
