Imports FenneVik

Public Class PlcCodeTests

    ' Header (version 1; max 20 parameters, 8 variables, 2 binary words, 4 timers, 0 governors,
    ' 255 code bytes, stack 32), code size 5, 1 parameter, the 20 parameter slots, then the code.
    Const sCode As String = "0001" & "0014" & "0008" & "0002" & "0004" & "0000" & "00FF" & "0020" & "0005" & "0001" _
        & "0064" & "0000000000000000000000000000000000000000000000000000000000000000000000000000" _
        & "0100160D03"

    <Fact>
    Public Sub CodeStringAsTheEditorWritesItPassesTheCheck()
        Dim oPLC As New Params.PLCData
        Assert.True(oPLC.VerifyChecksum(sCode))
        ' A code string cut short or holding a non-hex character is refused.
        Assert.False(oPLC.VerifyChecksum(sCode.Substring(0, sCode.Length - 2)))
        Assert.False(oPLC.VerifyChecksum(sCode.Replace("0D", "0G")))
    End Sub

End Class
