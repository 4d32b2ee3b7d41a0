Partial Module modPrintF

    ''' <summary>
    ''' C-style formatting for SPrintF/PrintF and the ECU test scripts: %[-][0][width][.prec]
    ''' followed by d/i, u, x/X, o, f/F, e/E, g/G, c, s; "%%" gives "%". The arguments are taken in
    ''' order; "\n" and "\t" give a line break and a tab.
    ''' </summary>
    Public Function VSPrintF(ByVal FormatString As String, ByVal Parms() As Object) As String
        Dim sResult As New System.Text.StringBuilder
        Dim iArg As Integer = 0
        Dim i As Integer = 0
        Dim oInvariant As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

        If FormatString Is Nothing Then Return ""
        While i < FormatString.Length
            Dim c As Char = FormatString(i)
            ' A backslash followed by n or t in the text itself (VB strings have no escapes)
            ' becomes CrLf or a tab; any other backslash is copied as it is.
            If c = "\"c AndAlso i + 1 < FormatString.Length AndAlso (FormatString(i + 1) = "n"c Or FormatString(i + 1) = "t"c) Then
                sResult.Append(If(FormatString(i + 1) = "n"c, vbCrLf, vbTab))
                i += 2
                Continue While
            End If
            If c <> "%"c Then
                sResult.Append(c)
                i += 1
                Continue While
            End If
            ' "%%" gives a literal percent sign and takes no argument from Parms.
            If i + 1 < FormatString.Length AndAlso FormatString(i + 1) = "%"c Then
                sResult.Append("%"c)
                i += 2
                Continue While
            End If
            ' flags, width, precision
            Dim j As Integer = i + 1
            Dim bLeft As Boolean = False, bZero As Boolean = False
            ' The flags "-" and "0" are recorded; "+" and space are skipped and have no effect on
            ' the output.
            While j < FormatString.Length AndAlso (FormatString(j) = "-"c Or FormatString(j) = "0"c Or FormatString(j) = "+"c Or FormatString(j) = " "c)
                If FormatString(j) = "-"c Then bLeft = True
                If FormatString(j) = "0"c Then bZero = True
                j += 1
            End While
            Dim wWidth As Integer = 0
            While j < FormatString.Length AndAlso Char.IsDigit(FormatString(j))
                ' Width digits accumulate left to right, so "%12d" gives 1, then 12.
                wWidth = wWidth * 10 + AscW(FormatString(j)) - 48
                j += 1
            End While
            ' -1 means no precision was given; a bare "." as in "%.f" gives precision 0.
            Dim wPrec As Integer = -1
            If j < FormatString.Length AndAlso FormatString(j) = "."c Then
                wPrec = 0
                j += 1
                While j < FormatString.Length AndAlso Char.IsDigit(FormatString(j))
                    wPrec = wPrec * 10 + AscW(FormatString(j)) - 48
                    j += 1
                End While
            End If
            ' The length modifiers h, l and L are skipped and change nothing.
            While j < FormatString.Length AndAlso "hlL".IndexOf(FormatString(j)) >= 0
                j += 1
            End While
            ' A format that ends inside a specification is copied as it stands from the "%" on;
            ' for example, "50%" gives "50%" and uses no argument.
            If j >= FormatString.Length Then
                sResult.Append(FormatString.Substring(i))
                Exit While
            End If
            Dim cKind As Char = FormatString(j)
            ' A missing argument becomes Nothing; Nothing & "" is "", which Val reads as 0, so
            ' numbers print 0 and %s prints nothing.
            Dim oArg As Object = If(Parms IsNot Nothing AndAlso iArg <= UBound(Parms), Parms(iArg), Nothing)
            iArg += 1
            Dim sItem As String
            Select Case cKind
                Case "d"c, "i"c, "u"c
                    ' Val reads the leading number of the text and CLng rounds it to the nearest
                    ' whole number, so "12.7abc" gives "13".
                    sItem = CLng(Val(CStr(oArg & ""))).ToString(oInvariant)
                Case "x"c
                    ' Hex of a negative Long gives its 16-digit two's complement, so -1 gives
                    ' "ffffffffffffffff".
                    sItem = Hex(CLng(Val(CStr(oArg & "")))).ToLower
                Case "X"c
                    sItem = Hex(CLng(Val(CStr(oArg & ""))))
                Case "o"c
                    sItem = Oct(CLng(Val(CStr(oArg & ""))))
                Case "f"c, "F"c
                    ' The default precision is 6, as in C; "%.2f" of 3.14159 gives "3.14".
                    sItem = CDbl(Val(CStr(oArg & ""))).ToString("F" & If(wPrec < 0, 6, wPrec), oInvariant)
                Case "e"c, "E"c
                    ' cKind keeps its case, so %e gives a lowercase "e". .NET writes at least
                    ' three exponent digits, so 1234.56 with "%e" gives "1.234560e+003".
                    sItem = CDbl(Val(CStr(oArg & ""))).ToString(cKind & If(wPrec < 0, 6, wPrec), oInvariant)
                Case "g"c, "G"c
                    sItem = CDbl(Val(CStr(oArg & ""))).ToString("G" & If(wPrec < 0, "", CStr(wPrec)), oInvariant)
                Case "c"c
                    ' A string argument gives its first character; anything else is taken as a
                    ' character code, so 65 gives "A".
                    sItem = If(TypeOf oArg Is String, Left(CStr(oArg), 1), ChrW(CInt(Val(CStr(oArg & "")))).ToString)
                Case Else
                    ' Both %s and any unknown letter land here; a precision cuts the text, so
                    ' "%.3s" of "abcdef" gives "abc".
                    sItem = CStr(oArg & "")
                    If wPrec >= 0 AndAlso sItem.Length > wPrec Then sItem = sItem.Substring(0, wPrec)
            End Select
            ' The width only pads and never cuts a longer item.
            If sItem.Length < wWidth Then
                If bLeft Then
                    sItem = sItem.PadRight(wWidth)
                ElseIf bZero And "dixXofFeEgGu".IndexOf(cKind) >= 0 Then
                    If sItem.StartsWith("-") Then sItem = "-" & sItem.Substring(1).PadLeft(wWidth - 1, "0"c) Else sItem = sItem.PadLeft(wWidth, "0"c)
                Else
                    sItem = sItem.PadLeft(wWidth)
                End If
            End If
            sResult.Append(sItem)
            ' Scanning resumes after the conversion letter.
            i = j + 1
        End While
        Return sResult.ToString
    End Function

End Module
