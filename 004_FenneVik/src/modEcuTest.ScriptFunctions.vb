Imports FenneVik.MainModule
Imports FenneVik.Kommunikation
Imports FenneVik.Definitionen

''' <summary>
''' The rest of modEcuTest: the tokens of the test-script syntax, the sFileDlg slots the script
''' uses, the console of a command-line run (-t ... -u) and the script functions cMathParser
''' registers for parameter access, interpolation and parameter printing.
''' </summary>
Partial Module modEcuTest

    ' Tokens of the C-like test-script syntax.
    Public Const KOMMENTAR As String = "//"
    Public Const KLAMMER_AUF As String = "("
    Public Const KLAMMER_ZU As String = ")"
    Public Const SEMICOLON As String = ";"
    Public Const KOMMA As String = ","
    Public Const KOMMA_SPACE As String = ", "
    Public Const QUOTES As String = """"
    Public Const PLUS As String = "+"
    Public Const MINUS As String = "-"
    Public Const EQUAL As String = "="
    ''' <summary>The step of "++" and "--": "i++" becomes "i=i+1".</summary>
    Public Const NUMMER As String = "1"
    ''' <summary>Pads the line numbers of the log to three places: Right(SPACE3 &amp; n, 3).</summary>
    Public Const SPACE3 As String = "   "
    Public Const COLON_SPACE As String = ": "

    ''' <summary>Slots of sFileDlg the test uses (defaults in Files.LoadIniFile).</summary>
    Public Enum eFileName As Short
        ParFile = 0             ' *.norrolix, the parameter file LoadParamsInBackground reads
        HZO = 2                 ' *.dwn, the program CommProgrammToGovernor loads
        EcuTestFile = 17        ' test.c, the running test file
    End Enum

    ''' <summary>
    ''' First argument of LoadParamsInBackground for the script's LoadNorrolixFile: the highest
    ''' parameter level taken from the file, 7 = every level (as a .hzc file on the command line).
    ''' </summary>
    Public Enum eSendCommands As Short
        eSendCommandsChangeselection = 7
    End Enum

    ''' <summary>Child-form id of the test window (its Tag), as GetActivChildForm returns it (41 is frmMVC01_3G_Config's).</summary>
    Public Enum eForm As Short
        frmEcuTest = 40
    End Enum

    ''' <summary>Set by RunEcuTest when a console run (-u) could open its console.</summary>
    Public ConsoleEnabled As Boolean

    ''' <summary>
    ''' Opens the console a command-line run prints its lines to. The process's standard output is
    ''' that console here, so it only has to be writable.
    ''' </summary>
    Public Function OpenConsole() As Boolean
        Try
            Console.Out.Flush()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Releases the console at the end of a console run: what was printed is flushed.</summary>
    Public Function FreeConsole() As Boolean
        Try
            Console.Out.Flush()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a parameter for the script: from the unit while online, else the table value. Returns
    ''' False (muResultText holds the error) when the parameter does not exist or the unit does not
    ''' answer.
    ''' </summary>
    Private Function GetScriptParam(ByVal fParamNo As Double, ByRef fValue As Double) As Boolean
        Dim lNumber As Integer = CInt(fParamNo)

        If Not NumberExist(lNumber) Then
            muResultText = "Error: Parameter " & fParamNo & " does not exist."
            Return False
        End If
        If bOnline Then
            If Not GetValue(lNumber) Then
                muResultText = "Error: Parameter " & fParamNo & " could not be read."
                Return False
            End If
        End If
        fValue = sParams(GetParamIndexOfNumber(lNumber)).fValue
        Return True
    End Function

    Public Function muCommStart(ByVal fPortNo As Double, ByVal fBaudrate As Double) As Double

        Dim wIndex As Integer
        Dim nResult As Integer

        If Not nFunct.IsError Then
            If bOnline Then
                muResultText = "Communication already established."
                muCommStart = 0
            Else
                ' As the command-line switches -s and -b: 0 keeps the current port or baud rate.
                If fPortNo <> 0 Then
                    If fPortNo >= 1 And fPortNo <= 255 Then
                        wPortNumber = CShort(fPortNo)
                    Else
                        muResultText = "Error: Wrong port number."
                        Return -1
                    End If
                End If
                If fBaudrate <> 0 Then
                    For wIndex = 0 To UBound(lBaudField)
                        If lBaudField(wIndex) <> 0 And CInt(fBaudrate) = lBaudField(wIndex) Then
                            wSerialBaudRate = CShort(wIndex)
                            Exit For
                        End If
                    Next
                    If wIndex > UBound(lBaudField) Then
                        muResultText = "Error: Wrong baudrate."
                        Return -1
                    End If
                End If

                ' As the command-line run: one retry, -1 means online.
                nResult = CommInitCommunication()
                If nResult = 0 Then nResult = CommInitCommunication()
                AfterInitCommunication(nResult = -1)
                If bOnline Then
                    muResultText = "Communication started."
                    muCommStart = 0
                Else
                    muResultText = "Error: Communication could not be started."
                    muCommStart = -1
                End If
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muCommStart = -1
        End If

    End Function

    Public Function muGetParamValue(ByVal fParamNo As Double) As Double

        Dim fValue As Double

        If Not nFunct.IsError Then
            If bVersionInit Then
                If GetScriptParam(fParamNo, fValue) Then
                    muGetParamValue = fValue
                Else
                    muGetParamValue = 0
                End If
            Else
                muResultText = "Error: No software version available."
                muGetParamValue = 0
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muGetParamValue = -1
        End If

    End Function

    Public Function muSetParamValue(ByVal fParamNo As Double, ByVal fParamValue As Double) As Double

        Dim lNumber As Integer

        If Not nFunct.IsError Then
            If bOnline And bVersionInit Then
                lNumber = CInt(fParamNo)
                If NumberExist(lNumber) Then
                    If SetValue(lNumber, fParamValue) Then
                        ' The table holds the value the unit took.
                        muResultText = "Parameter " & fParamNo & " set to " & ConvertComma(sParams(GetParamIndexOfNumber(lNumber)).fValue) & "."
                        muSetParamValue = 0
                    Else
                        muResultText = "Error: Parameter " & fParamNo & " could not be set."
                        muSetParamValue = -1
                    End If
                Else
                    muResultText = "Error: Parameter " & fParamNo & " does not exist."
                    muSetParamValue = -1
                End If
            Else
                muResultText = "Error: Communication is offline."
                muSetParamValue = -1
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muSetParamValue = -1
        End If

    End Function

    ''' <summary>
    ''' Reads an axis of consecutive parameters from lBase on, at most lMaxCount points. The axis
    ''' ends at the first missing parameter or at the first point not above the one before
    ''' (unused trailing points).
    ''' </summary>
    Private Function GetScriptAxis(ByVal lBase As Integer, ByVal lMaxCount As Integer, ByRef fAxis() As Double) As Boolean
        Dim lIndex As Integer
        Dim fValue As Double
        Dim lCount As Integer = 0

        ReDim fAxis(-1)
        For lIndex = 0 To lMaxCount - 1
            If Not NumberExist(lBase + lIndex) Then Exit For
            If Not GetScriptParam(lBase + lIndex, fValue) Then Return False
            If lCount > 0 AndAlso fValue <= fAxis(lCount - 1) Then Exit For
            ReDim Preserve fAxis(lCount)
            fAxis(lCount) = fValue
            lCount = lCount + 1
        Next
        If lCount = 0 Then
            muResultText = "Error: Parameter " & lBase & " does not exist."
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Finds the axis interval of fValue: lIndex and the factor between point lIndex and lIndex + 1.
    ''' Values outside the axis take the edge point.
    ''' </summary>
    Private Sub GetScriptInterval(ByVal fAxis() As Double, ByVal fValue As Double, ByRef lIndex As Integer, ByRef fQuot As Double)
        If UBound(fAxis) = 0 Or fValue <= fAxis(0) Then
            lIndex = 0
            fQuot = 0
        ElseIf fValue >= fAxis(UBound(fAxis)) Then
            lIndex = UBound(fAxis) - 1
            fQuot = 1
        Else
            lIndex = 0
            Do While fValue > fAxis(lIndex + 1)
                lIndex = lIndex + 1
            Loop
            fQuot = (fValue - fAxis(lIndex)) / (fAxis(lIndex + 1) - fAxis(lIndex))
        End If
    End Sub

    ''' <summary>
    ''' Linear interpolation on the curve whose X points are the parameters from lXBaseParamNumber on
    ''' and whose Y points are the parameters from lYBaseParamNumber on.
    ''' </summary>
    Public Function muIntpol2D(ByVal fXValue As Double, ByVal fXBaseParamNo As Double, ByVal fYBaseParamNo As Double) As Double

        Dim fX() As Double = Nothing
        Dim fY1, fY2 As Double
        Dim lXBase As Integer = CInt(fXBaseParamNo)
        Dim lYBase As Integer = CInt(fYBaseParamNo)
        Dim lIndex As Integer
        Dim fQuot As Double

        If Not nFunct.IsError Then
            If bVersionInit Then
                ' The X points end where the Y points begin.
                If GetScriptAxis(lXBase, If(lYBase > lXBase, lYBase - lXBase, Integer.MaxValue), fX) Then
                    GetScriptInterval(fX, fXValue, lIndex, fQuot)
                    If GetScriptParam(lYBase + lIndex, fY1) Then
                        If UBound(fX) = 0 Then
                            Return fY1
                        ElseIf GetScriptParam(lYBase + lIndex + 1, fY2) Then
                            Return (fY2 - fY1) * fQuot + fY1
                        End If
                    End If
                End If
            Else
                muResultText = "Error: No software version available."
            End If
            muIntpol2D = 0
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muIntpol2D = -1
        End If

    End Function

    ''' <summary>
    ''' Bilinear interpolation on the map whose X and Y axes are the parameters from their base
    ''' numbers on and whose Z values follow from lZBaseParamNumber on, X running fastest.
    ''' </summary>
    Public Function muIntpol3D(ByVal fXValue As Double, ByVal fYValue As Double, ByVal fXBaseParamNo As Double,
                               ByVal fYBaseParamNo As Double, ByVal fZBaseParamNo As Double) As Double

        Dim fX() As Double = Nothing
        Dim fY() As Double = Nothing
        Dim z(1, 1) As Double
        Dim lXBase As Integer = CInt(fXBaseParamNo)
        Dim lYBase As Integer = CInt(fYBaseParamNo)
        Dim lZBase As Integer = CInt(fZBaseParamNo)
        Dim lXIndex, lYIndex, lCountX, i, j As Integer
        Dim fQuotX, fQuotY, z1, z2 As Double

        If Not nFunct.IsError Then
            If bVersionInit Then
                If GetScriptAxis(lXBase, If(lYBase > lXBase, lYBase - lXBase, Integer.MaxValue), fX) AndAlso
                   GetScriptAxis(lYBase, If(lZBase > lYBase, lZBase - lYBase, Integer.MaxValue), fY) Then
                    GetScriptInterval(fX, fXValue, lXIndex, fQuotX)
                    GetScriptInterval(fY, fYValue, lYIndex, fQuotY)
                    ' The rows of the map are as long as the X axis block. A one-point axis uses its
                    ' point twice.
                    lCountX = If(lYBase > lXBase, lYBase - lXBase, UBound(fX) + 1)
                    For i = 0 To 1
                        For j = 0 To 1
                            If Not GetScriptParam(lZBase + Math.Min(lYIndex + j, UBound(fY)) * lCountX + Math.Min(lXIndex + i, UBound(fX)), z(i, j)) Then Return 0
                        Next
                    Next
                    z1 = (z(1, 0) - z(0, 0)) * fQuotX + z(0, 0)
                    z2 = (z(1, 1) - z(0, 1)) * fQuotX + z(0, 1)
                    Return (z2 - z1) * fQuotY + z1
                End If
            Else
                muResultText = "Error: No software version available."
            End If
            muIntpol3D = 0
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muIntpol3D = -1
        End If

    End Function

    ''' <summary>
    ''' The line GetAndPrintParam and SetAndPrintParam print: number, name, value and unit; with
    ''' bTex as a row of a TeX table ("number &amp; name &amp; value unit \\").
    ''' </summary>
    Private Function ParamPrintText(ByVal lNumber As Integer, ByVal fValue As Double, ByVal bTex As Boolean) As String
        Dim p As Kommunikation.Parameter = sParams(GetParamIndexOfNumber(lNumber))
        Dim sName As String = If(p.sName, "")
        Dim sUnit As String = If(p.sUnit, "")

        If bTex Then
            For Each sChar As String In {"\", "&", "%", "$", "#", "_", "{", "}"}
                If sChar = "\" Then
                    sName = Replace(sName, sChar, "\textbackslash{}")
                    sUnit = Replace(sUnit, sChar, "\textbackslash{}")
                Else
                    sName = Replace(sName, sChar, "\" & sChar)
                    sUnit = Replace(sUnit, sChar, "\" & sChar)
                End If
            Next
            Return lNumber & " & " & sName & " & " & ConvertComma(fValue) & If(sUnit <> "", " " & sUnit, "") & " \\"
        Else
            Return lNumber & COLON_SPACE & sName & " = " & ConvertComma(fValue) & If(sUnit <> "", " " & sUnit, "")
        End If
    End Function

    Private Function GetAndPrint(ByVal fParamNo As Double, ByVal bTex As Boolean) As Double
        Dim fValue As Double

        If Not nFunct.IsError Then
            If bVersionInit Then
                If GetScriptParam(fParamNo, fValue) Then
                    muResultText = ParamPrintText(CInt(fParamNo), fValue, bTex)
                    ' Printed to the log like Print.
                    sLogText = muResultText
                    Return fValue
                End If
            Else
                muResultText = "Error: No software version available."
            End If
            Return 0
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            Return -1
        End If
    End Function

    Private Function SetAndPrint(ByVal fParamNo As Double, ByVal fParamValue As Double, ByVal bTex As Boolean) As Double
        Dim fValue As Double

        SetAndPrint = muSetParamValue(fParamNo, fParamValue)
        If LeftString(muResultText, Len("Error:")) <> "Error:" Then
            ' Printed with the value the unit took.
            fValue = sParams(GetParamIndexOfNumber(CInt(fParamNo))).fValue
            muResultText = ParamPrintText(CInt(fParamNo), fValue, bTex)
            sLogText = muResultText
        End If
    End Function

    Public Function muGetAndPrintParam(ByVal fParamNo As Double) As Double
        Return GetAndPrint(fParamNo, False)
    End Function

    Public Function muGetAndPrintParamTex(ByVal fParamNo As Double) As Double
        Return GetAndPrint(fParamNo, True)
    End Function

    Public Function muSetAndPrintParam(ByVal fParamNo As Double, ByVal fParamValue As Double) As Double
        Return SetAndPrint(fParamNo, fParamValue, False)
    End Function

    Public Function muSetAndPrintParamTex(ByVal fParamNo As Double, ByVal fParamValue As Double) As Double
        Return SetAndPrint(fParamNo, fParamValue, True)
    End Function

End Module
