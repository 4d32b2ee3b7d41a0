' Wraps a muParser double-precision parser that evaluates script expressions. The constructor mode
' decides which application functions scripts may call. Callers then define variables and
' constants, pass text to Evaluate, and check IsError and GetErrorMsg afterwards. An "Error: "
' text in muResultText makes the evaluation count as failed even when the parser itself succeeded.
Imports System.Linq.Expressions
Public Class cMathParser

    Public myParser As muParser.Parser

    ''' <summary>
    ''' Mode 0 registers the test-control, parameter and logging functions plus the &amp; and |
    ''' operators, and mode 1 registers the database-series functions. Any other value leaves only
    ''' the parser's built-in functions.
    ''' </summary>
    Public Sub New(Optional ByVal lMode As Integer = 0)
        myParser = New muParser.Parser(muParser.Parser.EBaseType.tpDOUBLE)
        Select Case lMode
            Case 0
                ' Passing False marks the function as not optimizable, so the parser does not fold
                ' calls with constant arguments into one precomputed value, and each evaluation
                ' calls the function again. Registrations without the argument use the parser's
                ' default.
                myParser.DefineFun("CommStart", AddressOf muCommStart, False)
                myParser.DefineFun("CommStop", AddressOf muCommStop, False)
                myParser.DefineFun("GetParamValue", AddressOf muGetParamValue, False)
                myParser.DefineFun("SetParamValue", AddressOf muSetParamValue, False)
                myParser.DefineFun("TestCase", AddressOf muTestCase, False)
                myParser.DefineFun("Wait", AddressOf muWait, False)
                myParser.DefineFun("GetTimer", AddressOf muGetTimer, False)
                myParser.DefineFun("StoreParams", AddressOf muStoreParams, False)
                myParser.DefineFun("Reset", AddressOf muReset, False)
                myParser.DefineFun("LoadNorrolixFile", AddressOf muLoadNorrolixFile)
                myParser.DefineFun("SaveNorrolixFile", AddressOf muSaveNorrolixFile)
                myParser.DefineFun("ProgramToGovernor", AddressOf muProgramToGovernor)
                myParser.DefineFun("ClearError", AddressOf muClearError, False)
                myParser.DefineFun("BeginTest", AddressOf muBeginTest)
                ' The lambda fixes the argument to False, so scripts call EndTest() with no
                ' arguments. AbortTest, SaveLogFile and the string-taking SaveLogFileAs and
                ' AppendLogInFile follow the same pattern.
                myParser.DefineFun("EndTest", Function() muEndTest(False), False)   'To prevent "method is ambiguous" the compiler has to "see" the exact delegate type
                myParser.DefineFun("AbortTest", Function() muAbortTest(False), False)
                myParser.DefineFun("SetLogFile", AddressOf muSetLogFile)
                myParser.DefineFun("InitCanCM", AddressOf muInitCanCM, False)
                myParser.DefineFun("SetParamValueCanCM", AddressOf muSetParamValueCanCM, False)
                myParser.DefineFun("GetParamValueCanCM", AddressOf muGetParamValueCanCM, False)
                myParser.DefineFun("SendRequestCanCM", AddressOf muSendRequestCanCM, False)
                myParser.DefineFun("IsPictureGraphTReady", AddressOf muIsPictureGraphTReady, False)
                myParser.DefineFun("Intpol2D", AddressOf muIntpol2D, False)
                myParser.DefineFun("Intpol3D", AddressOf muIntpol3D, False)
                myParser.DefineFun("SetTestStop", AddressOf muSetTestStop, False)

                myParser.DefineFun("GetAndPrintParam", AddressOf muGetAndPrintParam, False)
                myParser.DefineFun("SetAndPrintParam", AddressOf muSetAndPrintParam, False)
                myParser.DefineFun("GetAndPrintParamTex", AddressOf muGetAndPrintParamTex, False)
                myParser.DefineFun("SetAndPrintParamTex", AddressOf muSetAndPrintParamTex, False)
                myParser.DefineFun("EraseError", AddressOf muEraseError, False)
                myParser.DefineFun("LoadDataloggerConf", AddressOf muLoadDataloggerConf)
                myParser.DefineFun("SaveLogFile", Function() muSaveLogFile(False), False)
                myParser.DefineFun("SaveLogFileAs", Function(ByVal a0 As String) muSaveLogFile(a0, False))
                myParser.DefineFun("AppendLogFile", AddressOf muAppendLogFile, False)
                myParser.DefineFun("AppendLogInFile", Function(ByVal a0 As String) muAppendLogInFile(a0, False))
                myParser.DefineFun("EndTestAppend", AddressOf muEndTestAndAppendLog, False)
                myParser.DefineFun("AbortTestAppend", AddressOf muAbortTestAndAppendLog, False)

                'Define binary and as & and binary or as | to prevent the use of reserved characters & and | (French oil company bug...)
                myParser.DefineOprt("&", AddressOf muBinaryAnd, 2)
                ' The third argument is operator precedence, so & binds tighter than |: a | b & c
                ' evaluates as a | (b & c).
                myParser.DefineOprt("|", AddressOf muBinaryOr, 1)

            Case 1
                myParser.DefineFun("GetSeriesValueDB", AddressOf muDB_GetSeriesValue, False)
                myParser.DefineFun("prevDB", AddressOf muDB_GetSeriesPreviousValue, False)
                myParser.DefineFun("mavgDB", AddressOf muDB_GetSeriesMovingAverageValue, False)
                myParser.DefineFun("filterDB", AddressOf muDB_GetSeriesFilterValue, False)
                myParser.DefineFun("TestFormula", AddressOf mu_TestFormula, False)
                myParser.DefineFun("nan", AddressOf mu_NaN, False)
        End Select
    End Sub

    ''' <summary>
    ''' Each call replaces the parser's current expression, so GetExpression and GetToken afterwards
    ''' describe the last expression evaluated.
    ''' </summary>
    Public Function Evaluate(ByVal sExpr As String) As Double
        Dim myValue As Double
        myParser.SetExpr(sExpr)
        myValue = myParser.Eval()
        Return myValue
    End Function

    Public Function IsError() As Boolean
        ' An error text left in muResultText takes priority, so the result counts as an error even
        ' if the parser itself succeeded.
        If LeftString(muResultText, Len("Error: ")) = "Error: " Then
            Return True
        End If

        Return myParser.IsError
    End Function

    Public Function GetErrorMsg() As String
        If LeftString(muResultText, Len("Error:")) = "Error:" Then
            ' Strips the seven-character "Error: " prefix. "Error: timeout" has length 14, so the
            ' rightmost 7 characters, "timeout", are returned.
            Return RightString(muResultText, Len(muResultText) - Len("Error: "))
        End If

        Return myParser.GetErrorMsg
    End Function

    Public Function GetExpression() As String
        Return myParser.GetExpr
    End Function

    Public Function GetToken() As String
        Return myParser.GetErrorToken
    End Function

    Public Sub ClearAllVariables()
        myParser.ClearVar()
    End Sub

    Public Sub DefineVariable(ByVal sVarName As String, ByVal fValue As Double)
        ' Each call creates a new variable object holding fValue and binds it to the name in the
        ' parser.
        Dim tmpVar As New muParser.ParserVariable(0)
        tmpVar.Value = fValue
        myParser.DefineVar(sVarName, tmpVar)
    End Sub

    Public Function GetVarValue(ByVal sVarName As String) As Double
        ' A missing name yields 0, the same as a variable whose value is 0; use VarExists to tell
        ' the two apart.
        If myParser.m_varBuf.ContainsKey(sVarName) = True Then
            Return myParser.m_varBuf.Item(sVarName).Value
        Else
            Return 0
        End If
    End Function

    Public Function VarExists(ByVal sVarName As String) As Boolean
        VarExists = myParser.m_varBuf.ContainsKey(sVarName)
    End Function

    Public Function GetVarDir() As Dictionary(Of String, muParser.ParserVariable)
        Dim myList As New Dictionary(Of String, muParser.ParserVariable)
        ' The empty dictionary created above is replaced, so the caller receives the object GetVar
        ' returns.
        myList = myParser.GetVar
        Return myList
    End Function

    Public Sub ClearAllDefines()
        myParser.ClearConst()
    End Sub

    ''' <summary>
    ''' ClearAllDefines removes these numeric constants together with the string constants from
    ''' DefineStringDefine.
    ''' </summary>
    Public Sub DefineDoubleDefine(ByVal sVarName As String, ByVal fDefineVal As Double)
        myParser.DefineConst(sVarName, fDefineVal)
    End Sub

    Public Sub DefineStringDefine(ByVal sVarName As String, ByVal sDefine As String)
        myParser.DefineStrConst(sVarName, sDefine)
    End Sub

    Public Sub ShowConsts()
    End Sub

End Class
