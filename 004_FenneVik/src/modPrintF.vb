' Printf-style entry points that copy their arguments into an object array and hand it to VSPrintF
' for formatting. The result is either returned or passed to the Print method of a late-bound
' target. NextChar, Oct2Dec and Hex2Dec are private helpers for reading digit strings.
Partial Module modPrintF

    Public Function SPrintF(ByVal FormatString As String, ByVal ParamArray Parms() As Object) As String
        Dim ParmSlack As Object()
        Dim intLoop As Integer

        ' With no arguments, UBound is -1, so a one-element array holding Nothing is passed.
        ' VSPrintF therefore receives at least one slot from SPrintF and PrintF.
        If UBound(Parms) >= LBound(Parms) Then
            ReDim ParmSlack(UBound(Parms))
            For intLoop = LBound(Parms) To UBound(Parms)
                ParmSlack(intLoop) = Parms(intLoop)
            Next intLoop
        Else
            ReDim ParmSlack(0)
        End If
        Return VSPrintF(FormatString, ParmSlack)
    End Function

    Public Sub PrintF(ByVal PrintTo As Object, ByVal FormatString As String, ByVal ParamArray Parms() As Object)
        Dim ParmSlack() As Object
        Dim intLoop As Integer

        If UBound(Parms) >= LBound(Parms) Then
            ReDim ParmSlack(UBound(Parms))
            For intLoop = LBound(Parms) To UBound(Parms)
                ParmSlack(intLoop) = Parms(intLoop)
            Next intLoop
        Else
            ReDim ParmSlack(0)
        End If

        PrintTo.Print(VSPrintF(FormatString, ParmSlack))
    End Sub

    Public Sub VPrintF(ByVal PrintTo As Object, ByVal FormatString As String, ByVal Parms() As Object)
        Dim ParmSlack() As Object

        ' Passes the caller's array as it is, without the empty-array handling of PrintF.
        ParmSlack = Parms

        PrintTo.Print(VSPrintF(FormatString, ParmSlack))
    End Sub

    Private Function NextChar(ByRef Buffer As String) As String
        NextChar = Mid(Buffer, 1, 1)
        Buffer = Mid(Buffer, 2)
    End Function

    Private Function Oct2Dec(ByVal Octal As String) As Long
        Dim lDecimal As Integer

        lDecimal = 0
        Do While Octal <> ""
            ' Folds each digit in base 8: "17" gives 1*8 + 7 = 15.
            lDecimal = (lDecimal * 8) + Val(NextChar(Octal))
        Loop
        Oct2Dec = lDecimal
    End Function

    Private Function Hex2Dec(ByVal Hexadecimal As String) As Long
        ' The string-to-Long conversion reads the &H prefix as hexadecimal, so "1F" gives 31.
        Hex2Dec = "&H" & Hexadecimal
    End Function

End Module
