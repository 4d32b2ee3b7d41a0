' Runs a small C-like test script against the connected control unit one statement per call, and
' collects a test log together with pass and fail counts. RunEcuTest, or the editor, loads the
' script, and InitKeywords and then InitDefines prepare the keyword table, the log buffer and the
' parser state. Each RunTest call executes the line at lRunLine through RunLine and ParseLine,
' lets FindNextLine pick the following line and then re-arms tmrEcuTest. Control flow for if,
' else, while and for works by moving the line index with SearchBlockBegin and SearchBlockEnd and
' by keeping open blocks in the depth-indexed sBlockStack, while #include swaps the whole source
' through a file stack. Lines come from the Scintilla editor when lSciHandle is positive and from
' vEcuTestLines otherwise, and the mu-prefixed functions report back through muResultText, which
' EvaluateExpression hands to ParseLine for output.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Math
Imports FenneVik.Files
Imports FenneVik.FileDialog.eFileDlgType
Imports FenneVik.MainModule
Imports FenneVik.Kommunikation
Imports FenneVik.Definitionen
Imports FenneVik.Params
Imports FenneVik.modPrintF
Imports FenneVik.AS_module
Imports FenneVik.modScintilla
Imports System.IO

Module modEcuTest

    ''' <summary>
    ''' A single expression parser is shared by every evaluation in this module. It holds the
    ''' script's variables, which are set through DefineVariable and ClearAllVariables, and its
    ''' defines, which DefinesToParser rebuilds. Its IsError and GetErrorMsg state is what most mu
    ''' functions check first.
    ''' </summary>
    Public nFunct As New cMathParser(0)

    ''' <summary>
    ''' Source of the keyword table. Each entry is the name, a § separator and the syntax and
    ''' description text, and every entry ends with §§. InitKeywords turns each \m into a line break
    ''' and splits this text together with kKeywords2, so the order here sets the keyword indices
    ''' that IsKeyword returns.
    ''' </summary>
    Public Const kKeywords1 As String = "CommStart§(unsigned int wPortNo, unsigned long lBaudrate);" &
                                        "\mStarts the communication if not already established.§§" &
                                        "CommStop§(void);" &
                                        "\mStops the communication.§§" &
                                        "GetParamValue§(unsigned long lParamNumber);" &
                                        "\mGets the value of a parameter.\mUse square brackets as a synonym.§§" &
                                        "SetParamValue§(unsigned long lParamNumber, double fParamValue);" &
                                        "\mSets the parameter to the according value.§§" &
                                        "TestCase§(boolean bTest);" &
                                        "\mPerforms a test. The argument must be a boolean expression.§§" &
                                        "AbortTest§(void);" &
                                        "\mAborts the complete test and writes the log file.§§" &
                                        "Wait§(double fSeconds);" &
                                        "\mSuspends the execution of the test.§§" &
                                        "GetTimer§(void);" &
                                        "\mReturns the value of a timer.§§" &
                                        "StoreParams§(void);" &
                                        "\mStores the parameters in the control unit.§§" &
                                        "Reset§(void);" &
                                        "\mResets the control unit.§§" &
                                        "LoadNorrolixFile§(string sFile);" &
                                        "\mLoads the norrolix or hzc parameter file.§§" &
                                        "SaveNorrolixFile§(string sFile);" &
                                        "\mSaves all parameters as norrolix or hzc file.§§" &
                                        "ProgramToGovernor§(string sFile);" &
                                        "\msDownloads sFile to the governor." &
                                        "\mRestores parameter set an resets the control.§§" &
                                        "Print§(string sFormat, ...);" &
                                        "\mPrints the text to the log file.\mSynax is according to the C-function 'printf'.§§" &
                                        "ClearError§(void);" &
                                        "\mClears the errors in the control unit.§§" &
                                        "BeginTest§(string sText);" &
                                        "\mStarts the tests, clears the test counters and the logfile output.§§" &
                                        "EndTest§(void);" &
                                        "\mEnds the tests and writes the log file.§§" &
                                        "SetLogFile§(string sFile);" &
                                        "\mSets the log file.§§" &
                                        "InitCanCM§(unsigned int wBaudRate, unsigned int wMyNodeNo, unsigned int wDeviceNodeNo, unsigned int wDeviceType, unsigned int wPCAN_ID);" &
                                        "\mInitializes the CAN connection.§§" &
                                        "SetParamValueCanCM§(unsigned long lParamNumber, unsigned long lParamValue);" &
                                        "\mSends a command via CAN CM to set a parameter to the according value.§§" &
                                        "GetParamValueCanCM§(unsigned long lParamNumber);" &
                                        "\Gets the value of a parameter via CAN CM.§§" &
                                        "SendRequestCanCM§(unsigned long lRequestNumber);" &
                                        "\mSends a request via CAN CM.§§" &
                                        "MakePictureGraphT§(string sPictureFilename, string sCurveFileName, string sInfo, unsigned long lTimeBase);" &
                                        "\Creates a picture of graph versus time.§§" &
                                        "IsPictureGraphTReady§(void);" &
                                        "\Returns the status of the picture versus time.§§"

    ''' <summary>
    ''' Second half of the keyword table, appended after kKeywords1 in InitKeywords, so its indices
    ''' continue after those of kKeywords1. The names if, else, while, for, Dim and the # words must
    ''' be in the table for IsKeyword to recognise them, because ParseLine branches on the name
    ''' found there.
    ''' </summary>
    Public Const kKeywords2 As String = "Dim§" &
                                        "\mDeclares variable(s).§§" &
                                        "if§(condition)" &
                                        "\m{" &
                                        "\m   instruction" &
                                        "\m}" &
                                        "\melse" &
                                        "\m{" &
                                        "\m   instruction" &
                                        "\m}§§" &
                                        "else§" &
                                        "\m{" &
                                        "\m   instruction" &
                                        "\m}§§" &
                                        "while§(condition)" &
                                        "\m{" &
                                        "\m   instruction" &
                                        "\m}§§" &
                                        "for§(init; condition; increment)" &
                                        "\m{" &
                                        "\m   instruction" &
                                        "\m}§§" &
                                        "#define§" &
                                        "\mDefines a value.§§" &
                                        "#undef§" &
                                        "\mUndefs a value.§§" &
                                        "#include§ ""File""" &
                                        "\mIncludes a file.§§" &
                                        "Intpol2D§(double fXValue, unsigned long lXBaseParamNumber, unsigned long lYBaseParamNumber);" &
                                        "\mTwo-dimensional interpolation.§§" &
                                        "Intpol3D§(double fXValue, double fYValue, unsigned long lXBaseParamNumber, unsigned long lYBaseParamNumber, unsigned long lZBaseParamNumber);" &
                                        "\mThree-dimensional interpolation.§§" &
                                        "SetTestStop§(boolean bStopOnTestError, boolean bStopOnSyntaxError);" &
                                        "\mSets the stop conditions for the test.§§" &
                                        "SetAndPrintParam§(unsigned long lParamNumber, double fParamValue);" &
                                        "\mSets the value and prints the number, name and value of a parameter.§§" &
                                        "GetAndPrintParam§(unsigned long lParamNumber);" &
                                        "\mGets the value and prints the number, name and value of a parameter.§§" &
                                        "SetAndPrintParamTex§(unsigned long lParamNumber, double fParamValue);" &
                                        "\mSets the value and prints the number, name and value of a parameter.§§" &
                                        "GetAndPrintParamTex§(unsigned long lParamNumber);" &
                                        "\mGets the value and prints the number, name and value of a parameter.§§" &
                                        "EraseError§(void);" &
                                        "\mErases error memory in the control unit.§§" &
                                        "LoadDataloggerConf§(string sFile);" &
                                        "\mSet the configuration of Dataloger to the control unit.§§" &
                                        "SaveLogFile§(void);" &
                                        "\mSave the log file without TestStopInfo.§§" &
                                        "SaveLogFileAs§(string sFile);" &
                                        "\mSave the log file without TestStopInfo.§§" &
                                        "AppendLogFile§(void);" &
                                        "\mAppend the text in the log file without TestStopInfo.§§" &
                                        "AppendLogInFile§(string sFile);" &
                                        "\mAppend the text in the log file without TestStopInfo.§§" &
                                        "EndTestAppend§(void);" &
                                        "\mEnds the tests and append the text in the log file.§§" &
                                        "AbortTestAppend§(void);" &
                                        "\mAborts the complete test and append the text in the log file.§§"

    ''' <summary>
    ''' Text that ParseLine appends to the log after the current line. It is cleared at the start of
    ''' every ParseLine and filled only by Print and by muTestCase.
    ''' </summary>
    Private sLogText As String
    ''' <summary>
    ''' Title given to BeginTest, passed with each test case to the editor's test-case grid.
    ''' </summary>
    Private sCurrentTest As String

    ''' <summary>
    ''' One #define entry. sValue holds the quoted text of a string define and stays empty for
    ''' numeric ones, whose value sits in fValue. DefinesToParser chooses the parser call by whether
    ''' sValue is empty.
    ''' </summary>
    Public Structure DefineStruct
        Dim sDefine As String
        Dim vValue As Object
        Dim sValue As String
        Dim fValue As Double
    End Structure
    ''' <summary>
    ''' List of defines. Index 0 is never used, because InitDefines makes this a one-slot array and
    ''' every loop over it starts at 1. A removed entry keeps its slot with an empty name.
    ''' </summary>
    Public sDefines() As DefineStruct

    Public Structure VarStruct
        Dim sDefine As String
        Dim vValue As Double
    End Structure

    ''' <summary>
    ''' One saved position for #include: the line of the include statement and the full path of the
    ''' file that contained it.
    ''' </summary>
    Public Structure IncludeStruct
        Dim lLine As Integer
        Dim sFile As String
    End Structure
    ''' <summary>
    ''' Include stack, used from index 1 up to lIncludeStack. A depth of 0 means the top-level test
    ''' file is loaded.
    ''' </summary>
    Public sIncludeStack() As IncludeStruct
    Public lIncludeStack As Integer

    ''' <summary>
    ''' Result text set by the mu functions. EvaluateExpression clears it before evaluating and
    ''' returns it afterwards, so whatever a called function reports becomes the output text of the
    ''' line. ParseLine counts any text that begins with Error: as a line error.
    ''' </summary>
    Public muResultText As String
    Public sCurrentTestFile As String
    ''' <summary>
    ''' Index of the last line RunLine executed; sCurrentTestFile gives its file. StopEcuTest sets
    ''' the index to -1.
    ''' </summary>
    Public lCurrentRunLine As Integer
    ''' <summary>
    ''' Keyword names and their help texts. InitKeywords fills both arrays side by side, so the same
    ''' index addresses both.
    ''' </summary>
    Public sKeywords() As String
    Public sKeywordDescription() As String

    ''' <summary>
    ''' Index of the statement being parsed. ParseLine captures it at its start because block and
    ''' include handling move lLine, and muTestCase reports failures with it.
    ''' </summary>
    Private lTestLine As Integer
    ''' <summary>
    ''' FindNextLine treats every block type other than eIfBlock as a loop whose closing brace sends
    ''' control back to its header.
    ''' </summary>
    Public Enum eBlockTypeEnum As Integer
        eIfBlock
        eWhileBlock
        eForBlock
    End Enum

    ''' <summary>
    ''' One open block: its type, the line it belongs to and its depth. For loops it also holds the
    ''' condition and increment, which are evaluated again when the closing brace sends control back
    ''' to the header.
    ''' </summary>
    Public Structure BlockStruct
        Dim eBlockType As eBlockTypeEnum
        Dim lLine As Integer
        Dim lDepth As Integer
        Dim sCondition As String
        Dim sIncrement As String
        Dim sLoop As String
    End Structure
    ''' <summary>
    ''' Open blocks indexed by depth, so sBlockStack(lBlockDepth) describes the innermost block.
    ''' Entries above the current depth are left in place, and the forloop and whileloop cases read
    ''' them again.
    ''' </summary>
    Public sBlockStack() As BlockStruct
    ''' <summary>
    ''' Current nesting depth. SearchBlockBegin raises it when it finds a {, and SearchBlockEnd or
    ''' FindNextLine lowers it when a } is passed.
    ''' </summary>
    Public lBlockDepth As Integer

    ''' <summary>
    ''' Counters for the current BeginTest run: test cases, failed cases, and lines whose result
    ''' began with Error:. The number of passed cases is derived as lTestCounter - lFailCounter.
    ''' </summary>
    Public lTestCounter As Integer
    Public lFailCounter As Integer
    Public lErrorCounter As Integer
    Public sLogFile As String
    ''' <summary>
    ''' Log buffer that the end, abort and save functions write out. InitKeywords creates it and
    ''' InitDefines empties it, so InitKeywords must run first.
    ''' </summary>
    Public sEcuLogText As Text.StringBuilder
    ''' <summary>
    ''' Start and end times for the log's time stamps and duration. A start time left at its default
    ''' Date gives a duration of 00:00:00 in GetDauer.
    ''' </summary>
    Public nTestStartTime As Date
    Public nTestEndTime As Date

    ''' <summary>
    ''' Index of the line the next RunTest call executes. The value -1 stands for "before the first
    ''' line" and is set by InitDefines and IncludeFile.
    ''' </summary>
    Public lRunLine As Integer
    Public bLastDebugWasRunOrStep As Boolean
    ''' <summary>
    ''' True while tmrEcuTest has been re-armed to continue the script. RunTest clears it when the
    ''' run pauses or finishes.
    ''' </summary>
    Public bTestRunning As Boolean

    ''' <summary>
    ''' Script lines used when no editor is open (lSciHandle is 0). LoadTestFile fills it through
    ''' OpenParFile.
    ''' </summary>
    Public vEcuTestLines() As String
    ''' <summary>
    ''' FindNextLine sets this when a closing brace sends control back to a while or for header.
    ''' ParseLine reads and clears it and appends "loop" to the keyword, so the header is handled as
    ''' a repetition and not as a new block.
    ''' </summary>
    Public bLineIsLoopEnd As Boolean

    ''' <summary>
    ''' muWait sets this during a line. After the line, RunTest uses lEcuTestWaitTime (in
    ''' milliseconds) as the next timer interval and clears the flag.
    ''' </summary>
    Public bLineIsWait As Boolean
    Public lEcuTestWaitTime As Integer
    ''' <summary>
    ''' muAbortTest sets this so that RunTest does not look for or schedule the next line. RunTest
    ''' resets it before returning.
    ''' </summary>
    Public bAbortTest As Boolean

    ''' <summary>
    ''' Directory of the top-level test file. Relative paths in #include, log, parameter, download
    ''' and picture arguments are prefixed with it. IncludeFile does not change it, so paths inside
    ''' included files also resolve against the top-level directory.
    ''' </summary>
    Public sTestBasePath As String

    ''' <summary>
    ''' CAN messages for the CM functions: sMsgCMTx is filled before CAN_EcuTestSendandResponse is
    ''' called, and sMsgCMRx is read after a successful exchange.
    ''' </summary>
    Public sMsgCMRx As CanApi2.TCANMsg
    Public sMsgCMTx As CanApi2.TCANMsg

    ''' <summary>
    ''' Stop conditions set by SetTestStop. StopEcuTest clears both, so each run starts without
    ''' stopping on errors until a script sets them again.
    ''' </summary>
    Private bStopOnTestCaseError As Boolean
    Private bStopOnSyntaxError As Boolean

    ''' <summary>
    ''' Arguments of the last MakePictureGraphT call. They are filled before
    ''' gfrmGraphT.EcuTestGetGraph is called.
    ''' </summary>
    Public Structure EcuTestGraphStruct
        Dim sCurveFile As String
        Dim sInfo As String
        Dim sPicFile As String
        Dim wTimeBase As Integer
    End Structure
    Public sEcuTestGraph As EcuTestGraphStruct

    ''' <summary>
    ''' True when the test runs from the console. Line output then also goes to Console whenever
    ''' ConsoleEnabled is set.
    ''' </summary>
    Public bEcuTestConsole As Boolean
    ''' <summary>
    ''' Executes one statement. It first removes the comment and the keyword and takes the text
    ''' between the first KLAMMER_AUF and the last KLAMMER_ZU as argument text. It then does one of
    ''' three things: evaluates a block header and moves lLine (ByRef) to where execution continues,
    ''' handles a # word, or evaluates the line through nFunct. Afterwards it prints the result to
    ''' the debug view and console, appends log text, counts errors and, when SetTestStop asked for
    ''' it, stops on errors. RunTest passes lRunLine through RunLine as lLine, so every move made
    ''' here sets the starting point of the next FindNextLine.
    ''' </summary>
    Public Sub ParseLine(ByVal sLineText As String, ByRef lLine As Integer, ByVal sKeyword As String,
                         lKeywordIndex As Integer, bKeyWordOrVariable As Boolean)
        Dim wStartBrace As Short
        Dim wEndBrace As Short
        Dim sBracketText As String
        Dim sParsedLine As String
        Dim sLineOrig As String

        Dim vArgs As Object
        Dim uVar As Object
        Dim lCounter As Integer
        Dim lFailsAtEntry As Integer
        Dim lTemp As Integer
        Dim sVarName As String

        sParsedLine = ""
        sLogText = ""
        lTestLine = lLine
        ' Fail count on entry. A higher count after the line means a TestCase in this line failed,
        ' which feeds the stop check at the end.
        lFailsAtEntry = lFailCounter

        ' Each CRLF is replaced by two spaces, so the line keeps its length before the comment is
        ' cut off.
        sLineText = Trim(Replace(sLineText, vbCrLf, "  "))
        If InStr(sLineText, KOMMENTAR) <> 0 Then
            sLineText = Trim(Left(sLineText, InStr(sLineText, KOMMENTAR) - 1))
        End If
        ' The full line is kept for the Case Else branch, which evaluates the whole statement
        ' including its function name.
        sLineOrig = sLineText
        ' Cuts the keyword's length off the front of the line. For a variable line sKeyword is the
        ' variable name, so x = 5 leaves "= 5" here; Case Else ignores this and works on
        ' sLineOrig.
        sLineText = Trim(Right(sLineText, Len(sLineText) - Len(sKeyword)))
        ' Worked example: with KLAMMER_AUF at position 1 and the last KLAMMER_ZU at position 7,
        ' wStartBrace is 2 and Mid returns the five characters at positions 2 to 6. Without a
        ' closing bracket after the opening one, the whole trimmed text is used instead, as for
        ' Dim or #undef.
        wStartBrace = InStr(1, sLineText, KLAMMER_AUF, vbBinaryCompare) + 1
        wEndBrace = InStrRev(sLineText, KLAMMER_ZU)
        If wEndBrace > wStartBrace Then
            sBracketText = Mid(sLineText, wStartBrace, wEndBrace - wStartBrace)
        Else
            sBracketText = Trim(sLineText)
        End If

        ' Square brackets are shorthand for GetParamValue, so [100] becomes GetParamValue(100)
        ' before evaluation. SetVariable and ReplacePlusMinus apply the same rewrite.
        sBracketText = Replace(sBracketText, "[", "GetParamValue(")
        sBracketText = Replace(sBracketText, "]", ")")

        ' Reached when FindNextLine has jumped back to a loop header from its closing brace. "for"
        ' becomes "forloop" and "while" becomes "whileloop", so the header is checked again
        ' without pushing a second block entry.
        If bLineIsLoopEnd Then
            sKeyword = sKeyword & "loop"
            bLineIsLoopEnd = False
        End If

        Select Case sKeyword
            Case "if"
                uVar = sBracketText
                sParsedLine = EvaluateExpression(uVar)
                ' Moves lLine to the { line and raises lBlockDepth, so the entry below is pushed
                ' at the new depth. If the condition holds, execution continues with the line
                ' after the brace.
                SearchBlockBegin(lLine)

                ReDim Preserve sBlockStack(lBlockDepth)
                sBlockStack(lBlockDepth).eBlockType = eBlockTypeEnum.eIfBlock
                sBlockStack(lBlockDepth).lLine = lLine
                sBlockStack(lBlockDepth).lDepth = lBlockDepth
                sBlockStack(lBlockDepth).sCondition = sBracketText

                ' Any non-zero result counts as true. On an evaluation error EvaluateExpression
                ' has already set uVar to 0, so the block is skipped and sParsedLine carries the
                ' error text.
                If uVar <> 0 Then
                    If sParsedLine = "" Then sParsedLine = "Result: True"
                Else
                    If sParsedLine = "" Then sParsedLine = "Result: False"
                    ' Worked example: starting at depth 0, the header raised the depth to 1.
                    ' SearchBlockEnd stops at the brace that closes the block and returns the
                    ' depth to 0, or keeps it at 1 when a following else block is entered instead.
                    SearchBlockEnd(lLine)
                End If

            Case "for"
                ' The bracket text must hold exactly three SEMICOLON-separated parts
                ' (initialisation, condition and increment), so UBound must be 2. Any other count
                ' is reported as a syntax error, and no block is entered.
                vArgs = Split(sBracketText, SEMICOLON)
                If UBound(vArgs) = 2 Then
                    ' SetVariable returns text starting with "Set" on success, an error text on
                    ' failure, and an empty string when the left side is not a declared variable.
                    ' Success and the empty result both leave sParsedLine empty, so the condition
                    ' is then evaluated. An error text skips both the condition and the loop.
                    sVarName = SetVariable(vArgs(0))
                    If Left(sVarName, 3) <> "Set" Then
                        sParsedLine = sVarName
                    Else
                        sParsedLine = ""
                    End If

                    If sParsedLine = "" Then
                        uVar = vArgs(1)
                        sParsedLine = EvaluateExpression(uVar)
                    Else
                        uVar = 0
                    End If

                    ' The header's own line is remembered before SearchBlockBegin moves lLine to
                    ' the brace, because the closing brace must send control back to the header.
                    lTemp = lLine
                    SearchBlockBegin(lLine)

                    If uVar <> 0 Then
                        ' The block entry is pushed only when the first check passes. A loop whose
                        ' condition is false from the start is skipped by SearchBlockEnd and needs
                        ' no entry.
                        ReDim Preserve sBlockStack(lBlockDepth)

                        sBlockStack(lBlockDepth).eBlockType = eBlockTypeEnum.eForBlock
                        sBlockStack(lBlockDepth).lLine = lTemp
                        sBlockStack(lBlockDepth).lDepth = lBlockDepth
                        sBlockStack(lBlockDepth).sCondition = vArgs(1)
                        sBlockStack(lBlockDepth).sIncrement = vArgs(2)

                        If sParsedLine = "" Then sParsedLine = sVarName & " Result: True"
                    Else
                        If sParsedLine = "" Then sParsedLine = sVarName & " Result: False"
                        SearchBlockEnd(lLine)
                    End If
                Else
                    sParsedLine = "Error: Syntax."
                End If

            ' FindNextLine lowered lBlockDepth when it passed the closing brace, so this loop's
            ' entry now sits one level above the current depth. Worked example: a for at depth 0
            ' was stored at index 1; after the jump back lBlockDepth is 0, and sBlockStack(1)
            ' still holds its condition and increment.
            Case "forloop"
                sBracketText = sBlockStack(lBlockDepth + 1).sIncrement
                ' The increment is applied before the condition is checked again, as in C.
                ' SetVariable accepts the increment with or without a trailing SEMICOLON.
                sVarName = SetVariable(sBracketText)
                If Left(sVarName, 3) <> "Set" Then
                    sParsedLine = sVarName
                Else
                    sParsedLine = ""
                End If

                If sParsedLine = "" Then
                    uVar = sBlockStack(lBlockDepth + 1).sCondition
                    sParsedLine = EvaluateExpression(uVar)
                Else
                    uVar = 0
                End If

                ' Enters the block again, raising the depth back to the level of the stored entry.
                ' When the condition fails, SearchBlockEnd leaves the block again below.
                SearchBlockBegin(lLine)

                If uVar <> 0 Then
                    If sParsedLine = "" Then sParsedLine = sVarName & " Result: True"
                Else
                    If sParsedLine = "" Then sParsedLine = sVarName & " Result: False"
                    SearchBlockEnd(lLine)
                End If

            ' Same scheme as for, without initialisation and increment. The header line lTemp is
            ' stored so the closing brace can return to it.
            Case "while"
                uVar = sBracketText
                sParsedLine = EvaluateExpression(uVar)

                lTemp = lLine
                SearchBlockBegin(lLine)

                If uVar <> 0 Then
                    ReDim Preserve sBlockStack(lBlockDepth)

                    sBlockStack(lBlockDepth).eBlockType = eBlockTypeEnum.eWhileBlock
                    sBlockStack(lBlockDepth).lLine = lTemp
                    sBlockStack(lBlockDepth).lDepth = lBlockDepth
                    sBlockStack(lBlockDepth).sCondition = sBracketText

                    If sParsedLine = "" Then sParsedLine = "Result: True"
                Else
                    If sParsedLine = "" Then sParsedLine = "Result: False"
                    SearchBlockEnd(lLine)
                End If

            ' Evaluates again the condition stored at lBlockDepth + 1, the level the closing brace
            ' left, instead of the header text.
            Case "whileloop"
                uVar = sBlockStack(lBlockDepth + 1).sCondition
                sParsedLine = EvaluateExpression(uVar)

                SearchBlockBegin(lLine)

                If uVar <> 0 Then
                    If sParsedLine = "" Then sParsedLine = "Result: True"
                Else
                    If sParsedLine = "" Then sParsedLine = "Result: False"
                    SearchBlockEnd(lLine)
                End If

            ' Declares each listed name as a parser variable with value 0. Names that do not start
            ' with a letter are skipped.
            Case "Dim"
                sParsedLine = AddVariable(sBracketText)
                If sParsedLine <> "" Then
                    sParsedLine = "Defining variables: " & sParsedLine
                    ' Drops the two-character separator that AddVariable appends after the last
                    ' name. When no valid name was found, the result is empty and no line is
                    ' printed.
                    sParsedLine = Left(sParsedLine, Len(sParsedLine) - 2)
                End If


            ' Works on sLineText rather than the bracket text, because a define has no brackets.
            ' The first word (letters, digits, # and _) is the name, and the rest of the line is
            ' the value.
            Case "#define"
                If Not sLineText = "" Then
                    sVarName = ExtractWord(sLineText)
                    sParsedLine = Trim(Right(sLineText, Len(sLineText) - Len(sVarName)))
                    uVar = sParsedLine
                    ' A value without QUOTES is evaluated, and EvaluateExpression replaces uVar
                    ' with the number; any non-empty report, an error included, sets the define to
                    ' 0. A quoted value is kept as a string with its quotes, and
                    ' ReplaceStringDefine removes them later when the value is used.
                    If InStr(sParsedLine, QUOTES) = 0 Then
                        If EvaluateExpression(uVar) <> "" Then uVar = 0
                    End If
                    AddDefine(sVarName, uVar)
                    sParsedLine = "Define " & sVarName & " set to " & uVar & "."
                Else
                    sParsedLine = "Error: Improper define."
                End If

            ' Only the first space-separated word is taken as the name; any text after it is
            ' ignored.
            Case "#undef"
                If Not sBracketText = "" Then
                    lTemp = InStr(sBracketText, " ")
                    If lTemp > 0 Then
                        sVarName = Left(sBracketText, lTemp - 1)
                    Else
                        sVarName = sBracketText
                    End If
                    RemoveDefine(sVarName)
                    sParsedLine = "Define " & sVarName & " removed."
                Else
                    sParsedLine = "Error: Improper define."
                End If

            Case "#include"
                sBracketText = ReduceQuotes(sBracketText)
                If IsRelativePath(sBracketText) Then
                    sBracketText = sTestBasePath & sBracketText
                End If
                If System.IO.File.Exists(sBracketText) Then
                    IncludeFile(sBracketText, lLine)
                    sParsedLine = "Changed to file """ & sBracketText & """."
                Else
                    sParsedLine = "Error: File """ & sBracketText & """does not exist."
                End If

            ' Only a successful Print result reaches the log. An error result is still shown and
            ' counted like any other error line.
            Case "Print"
                sParsedLine = PrintParser(sBracketText)
                If LeftString(sParsedLine, Len("Error:")) <> "Error:" Then
                    sLogText = sParsedLine
                End If
            ' Starts a picture of a time graph. It needs an online connection and no picture
            ' recording or saving in progress, and takes picture file, curve file, info text and
            ' time base separated by KOMMA. If the graph window is not active, it is opened
            ' through the main menu, and the editor's test form gets the focus back when it was
            ' the active child form.
            Case "MakePictureGraphT"
                If bOnline Then
                    If Not bEcuTestRecordGraphT And Not bEcuTestSaveRecordGraphT Then
                        vArgs = Split(sBracketText, KOMMA)
                        If UBound(vArgs) = 3 Then
                            sEcuTestGraph.sPicFile = EvaluateFilename(vArgs(0))
                            sEcuTestGraph.sCurveFile = EvaluateFilename(vArgs(1))
                            sEcuTestGraph.sInfo = EvaluateString(vArgs(2))
                            ' EvaluateExpression takes its argument ByRef, so this call replaces
                            ' vArgs(3) with the evaluated number, which the next line stores as
                            ' the time base. After an error the stored value is 0.
                            EvaluateExpression(vArgs(3))
                            sEcuTestGraph.wTimeBase = vArgs(3)
                            If Not bGrafikTActive Then
                                If bInCommandMode Then
                                    gfrmMain.MenuItemClickGraph("MenuItemGrafikT")
                                Else
                                    If GetActivChildForm() = eForm.frmEcuTest Then
                                        gfrmMain.MenuItemClickGraph("MenuItemGrafikT")
                                        gfrmEcuTest.Focus()
                                    Else
                                        gfrmMain.MenuItemClickGraph("MenuItemGrafikT")
                                    End If
                                End If
                            End If
                            gfrmGraphT.EcuTestGetGraph()

                            sParsedLine = "Taking picture initialized."
                        Else
                            sParsedLine = "Error: Wrong number of arguments."
                        End If
                    Else
                        sParsedLine = "Error: Another picture is running."
                    End If
                Else
                    sParsedLine = "Error: Communication is offline."
                End If

            ' Covers every other keyword, that is, function calls such as TestCase or Wait, and
            ' plain variable lines. Keyword lines are evaluated as expressions and report through
            ' muResultText; variable lines go through SetVariable as assignments.
            Case Else
                ' ++, -- and square brackets are rewritten only outside quoted text, so strings
                ' passed to functions keep their characters.
                sLineOrig = ReplacePlusMinus(sLineOrig)
                If bKeyWordOrVariable Then
                    sParsedLine = EvaluateExpression(sLineOrig)
                Else
                    sParsedLine = SetVariable(sLineOrig)
                End If

        End Select

        ' After #include, lLine points into the new file at -1, and AbortTest resets the run line
        ' through StopEcuTest and InitDefines. The output therefore uses the index saved in
        ' lTestLine for these two keywords.
        If sKeyword = "#include" Or sKeyword = "AbortTest" Then
            lCounter = lTestLine
        Else
            lCounter = lLine
        End If
        If sParsedLine <> "" Then
            ' Lines are shown 1-based and right-aligned to three characters. Worked example: index
            ' 6 is shown as 7, while index 1233 keeps only its last three digits, 234.
            sVarName = "Line " & Right(SPACE3 & (lCounter + 1), 3) & COLON_SPACE
            If sKeyword <> "" Then sVarName = sVarName & sKeyword & COLON_SPACE
            sVarName = sVarName & sParsedLine
            ' Output goes to the editor's debug view when an editor is open, and to the console in
            ' console mode. A line with an empty result prints nothing.
            If lSciHandle > 0 Then
                gfrmEcuTest.DebugText(sVarName)
            End If
            If bEcuTestConsole Then
                If ConsoleEnabled Then
                    Console.WriteLine(sVarName)
                End If
            End If
        End If

        If sLogText <> "" Then sEcuLogText.AppendLine(sLogText)

        ' A result starting with Error: is logged with its line number and counted in
        ' lErrorCounter, whatever the stop settings are.
        Dim bLineError As Boolean = LeftString(sParsedLine, Len("Error:")) = "Error:"
        ' Without stop on test errors, errors are logged and counted and execution goes on. With
        ' it, both an error line and a new TestCase failure end the test through muAbortTest,
        ' which writes the summary and stops the run.
        If bLineError Or (bStopOnTestCaseError And lFailCounter > lFailsAtEntry) Then
            If bLineError Then
                sEcuLogText.AppendLine("Line " & Right(SPACE3 & (lCounter + 1), 3) & COLON_SPACE & sParsedLine)
                lErrorCounter = lErrorCounter + 1
            End If
            If bStopOnTestCaseError Then
                muResultText = ""
                muAbortTest()
                sVarName = "Line " & Right(SPACE3 & (lCounter + 1), 3) & COLON_SPACE & "Test stopped."
                If lSciHandle > 0 Then
                    gfrmEcuTest.DebugText(sVarName)
                End If
                If bEcuTestConsole Then
                    If ConsoleEnabled Then
                        Console.WriteLine(sVarName)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Applies an assignment line to a declared variable and reports the new value. When the text
    ''' does not start with an existing variable, it returns an empty string and changes nothing.
    ''' Callers tell success from failure by the leading "Set" in the result.
    ''' </summary>
    Private Function SetVariable(ByVal sLineText As String) As String

        Dim sVarName As String
        Dim lStartBrace As Integer
        Dim lEndBrace As Integer

        sVarName = ""
        If IsVariable(sLineText, sVarName) Then
            lStartBrace = 1
            ' Everything from the last SEMICOLON on is dropped, so the statement is accepted both
            ' with and without a closing SEMICOLON. A SEMICOLON in the first position leaves the
            ' trimmed text unchanged.
            lEndBrace = InStrRev(sLineText, SEMICOLON)
            If lEndBrace > lStartBrace Then
                sLineText = Mid(sLineText, lStartBrace, lEndBrace - lStartBrace)
            Else
                sLineText = Trim(sLineText)
            End If
            ' ++ and -- are turned into an assignment of the variable plus or minus 1. For
            ' example, i++ becomes i followed by EQUAL, i, PLUS and 1.
            sLineText = Replace(sLineText, PLUS & PLUS, EQUAL & sVarName & PLUS & "1")
            sLineText = Replace(sLineText, MINUS & MINUS, EQUAL & sVarName & MINUS & "1")
            sLineText = Replace(sLineText, "[", "GetParamValue(")
            sLineText = Replace(sLineText, "]", ")")

            ' Evaluating the assignment stores the new value in the parser; GetVarValue then reads
            ' it back for the message.
            nFunct.Evaluate(sLineText)
            If nFunct.IsError Then
                SetVariable = "Error: " & nFunct.GetErrorMsg
            Else
                SetVariable = "Set " & sVarName & " to " & ConvertComma(nFunct.GetVarValue(sVarName)) & "."
            End If
        Else
            SetVariable = ""
        End If

    End Function

    ''' <summary>
    ''' Returns the leading word of sText. The scan starts at lPos and cuts the text before the
    ''' first character that is not a letter, digit, # or _. When no character fails, or the first
    ''' failure comes with wIndex equal to 1, the text comes back uncut. Because # is allowed, words
    ''' such as #define and #include are read as whole words.
    ''' </summary>
    Public Function ExtractWord(ByVal sText As String, Optional ByVal lPos As Short = 1) As String

        Dim wIndex As Integer

        For wIndex = lPos To Len(sText)
            If Not MidString(sText, wIndex - 1, 1) Like "[#_0-9A-Za-z]" Then
                If wIndex > 1 Then
                    sText = Left(sText, wIndex - 1)
                End If
                Exit For
            End If
        Next

        ExtractWord = sText

    End Function

    ''' <summary>
    ''' Decides whether the line's leading word is a keyword from sKeywords, and returns its name
    ''' and table index through the ByRef arguments. The first exactly equal entry wins. sKeywords
    ''' must have been filled by InitKeywords first. An empty or comment-only line is never a
    ''' keyword.
    ''' </summary>
    Public Function IsKeyword(ByVal sLineText As String, Optional ByRef sKeyword As String = "",
                              Optional ByRef lKeywordIndex As Integer = 0) As Boolean

        Dim wCounter As Integer
        Dim sOriginalLine As String

        IsKeyword = False

        If InStr(sLineText, KOMMENTAR) <> 0 Then
            sLineText = Trim(Left(sLineText, InStr(sLineText, KOMMENTAR) - 1))
        Else
            sLineText = Trim(sLineText)
        End If

        If sLineText <> "" Then
            sOriginalLine = sLineText
            'Extract all letters and numbers
            sLineText = ExtractWord(sLineText, 1)
            sLineText = Trim(sLineText)

            For wCounter = 0 To UBound(sKeywords)
                If sLineText = sKeywords(wCounter) Then
                    sKeyword = sKeywords(wCounter)
                    lKeywordIndex = wCounter
                    IsKeyword = True
                    Exit For
                End If
            Next wCounter
        End If
    End Function

    ''' <summary>
    ''' Formats the time between two dates as hh:mm:ss, based on the difference in whole seconds.
    ''' Worked example: 3725 s give mn = 62 and hr = 1; mn then becomes 2 and ts becomes 3725 - 120
    ''' - 3600 = 5, so the result is 01:02:05. A start date with zero ticks, as left when BeginTest
    ''' was not called, gives 00:00:00.
    ''' </summary>
    Private Function GetDauer(ByVal dAnfang As Date, ByVal dEnde As Date) As String

        If dAnfang.Ticks > 0 Then
            Dim ts As Integer
            Dim mn As Integer
            Dim hr As Integer

            ts = DateDiff("s", dAnfang, dEnde)
            mn = Int(ts / 60)
            hr = Int(mn / 60)
            mn = mn - hr * 60
            ts = ts - mn * 60 - hr * 3600

            GetDauer = Format(hr, "00") & ":" & Format(mn, "00") & ":" & Format(ts, "00")
        Else
            GetDauer = "00:00:00"
        End If

    End Function

    ''' <summary>
    ''' Tells whether the line starts with a declared parser variable and returns its name in
    ''' sKeyword. The name is the text left of the first EQUAL, or else of ++, NUMMER with PLUS, --,
    ''' or NUMMER with MINUS, checked in that order and reduced to its leading word. Worked example:
    ''' x = y++ finds EQUAL first and checks x, while i++ checks i.
    ''' </summary>
    Public Function IsVariable(ByVal sLineText As String, ByRef sKeyword As String) As Boolean

        Dim sTempText As String

        IsVariable = False
        If InStr(sLineText, EQUAL) <> 0 Then
            sTempText = Trim(Left(sLineText, InStr(sLineText, EQUAL) - 1))
        Else
            If InStr(sLineText, PLUS & PLUS) <> 0 Then
                sTempText = Trim(Left(sLineText, InStr(sLineText, PLUS & PLUS) - 1))
            Else
                If InStr(sLineText, NUMMER & PLUS) <> 0 Then
                    sTempText = Trim(Left(sLineText, InStr(sLineText, NUMMER & PLUS) - 1))
                Else
                    If InStr(sLineText, MINUS & MINUS) <> 0 Then
                        sTempText = Trim(Left(sLineText, InStr(sLineText, MINUS & MINUS) - 1))
                    Else
                        If InStr(sLineText, NUMMER & MINUS) <> 0 Then
                            sTempText = Trim(Left(sLineText, InStr(sLineText, NUMMER & MINUS) - 1))
                        Else
                            sTempText = Trim(sLineText)
                        End If
                    End If
                End If
            End If
        End If

        sTempText = ExtractWord(sTempText)

        If nFunct.VarExists(sTempText) Then
            sKeyword = sTempText
            IsVariable = True
        End If

    End Function

    ''' <summary>
    ''' Builds sKeywords and sKeywordDescription from the two keyword constants and creates the log
    ''' buffer. It must run before InitDefines, which empties that buffer.
    ''' </summary>
    Public Sub InitKeywords()

        Dim wIndex As Integer
        Dim vEntries, vParts

        Dim sKeywordTemp As String = kKeywords1 & kKeywords2

        ' The closing §§ of the last entry is removed first; otherwise Split would produce an
        ' empty last entry.
        sKeywordTemp = Left(sKeywordTemp, Len(sKeywordTemp) - 2)
        vEntries = Split(sKeywordTemp, "§§")

        ReDim sKeywords(UBound(vEntries))
        ReDim sKeywordDescription(UBound(vEntries))

        For wIndex = 0 To UBound(vEntries)
            vParts = Split(vEntries(wIndex), "§")
            ' Entries without a § separator leave their slots empty (Nothing) in both arrays.
            If UBound(vParts) > 0 Then

                sKeywords(wIndex) = vParts(0)
                ' The description repeats the name in front of the syntax text, for example Wait
                ' followed by (double fSeconds);. Each \m becomes a line feed and each \tb a tab;
                ' other backslash sequences stay in the text as they are.
                sKeywordDescription(wIndex) = vParts(0) & vParts(1)
                sKeywordDescription(wIndex) = Replace(sKeywordDescription(wIndex), "\m", vbLf)
                sKeywordDescription(wIndex) = Replace(sKeywordDescription(wIndex), "\tb", vbTab)

            End If
        Next

        sEcuLogText = New Text.StringBuilder

    End Sub

    ''' <summary>
    ''' Resets everything a run changes: run line -1, depth 0, abort flag, log buffer, parser
    ''' variables, defines and block stack. It then defines TRUE and True as 1 and FALSE and False
    ''' as 0, so these names are available in every script. Exceptions are shown in a message box
    ''' and not passed on.
    ''' </summary>
    Public Sub InitDefines()
        Try
            lRunLine = -1
            lBlockDepth = 0
            bAbortTest = False
            sEcuLogText.Length = 0
            nFunct.ClearAllVariables()
            ' Slot 0 of sDefines and sBlockStack stays unused: defines start at index 1, and block
            ' entries start at depth 1.
            ReDim sDefines(0)
            ReDim sBlockStack(0)
            AddDefine("TRUE", 1)
            AddDefine("True", 1)
            AddDefine("FALSE", 0)
            AddDefine("False", 0)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Declares every KOMMA-separated name that starts with a letter as a variable with value 0,
    ''' and returns the names, each followed by KOMMA_SPACE. SEMICOLON characters are removed first,
    ''' so a trailing SEMICOLON does not become part of the last name. The editor's variable view is
    ''' refreshed afterwards.
    ''' </summary>
    Private Function AddVariable(ByVal sDef As String) As String

        Dim vSplit As Object
        Dim wCounter As Integer

        AddVariable = ""
        sDef = Replace(sDef, SEMICOLON, "")
        vSplit = Split(sDef, KOMMA)
        For wCounter = 0 To UBound(vSplit)
            If Left(Trim(vSplit(wCounter)), 1) Like "[A-Za-z]" Then
                nFunct.DefineVariable(Trim(vSplit(wCounter)), 0)
                AddVariable = AddVariable & Trim(vSplit(wCounter)) & KOMMA_SPACE
            End If
        Next wCounter
        If lSciHandle > 0 Then
            Call gfrmEcuTest.UpdateVariables()
        End If
    End Function

    ''' <summary>
    ''' Adds or updates a define: an existing name gets the new value, otherwise the array grows by
    ''' one. A String value is stored as text; any other value is converted with CDbl. The parser's
    ''' define table is rebuilt from the list afterwards.
    ''' </summary>
    Private Sub AddDefine(ByVal sDef As String, ByVal v As Object)

        Dim lIndex As Integer
        Dim bFound As Boolean
        bFound = False
        For lIndex = 1 To UBound(sDefines)
            If sDef = sDefines(lIndex).sDefine Then
                If VarType(v) = VariantType.String Then
                    sDefines(lIndex).vValue = v
                    sDefines(lIndex).sValue = v
                Else
                    ' When an existing string define becomes numeric, sValue is cleared so that
                    ' DefinesToParser registers it as a number.
                    sDefines(lIndex).vValue = v
                    sDefines(lIndex).sValue = ""
                    sDefines(lIndex).fValue = CDbl(v)
                End If
                bFound = True
                Exit For
            End If
        Next
        If Not bFound Then
            lIndex = UBound(sDefines) + 1
            ReDim Preserve sDefines(lIndex)
            sDefines(lIndex).sDefine = sDef
            ' A new numeric entry leaves sValue at Nothing, which VB compares as equal to "", so
            ' it is also registered as a number.
            If VarType(v) = VariantType.String Then
                sDefines(lIndex).vValue = v
                sDefines(lIndex).sValue = v
            Else
                sDefines(lIndex).vValue = v
                sDefines(lIndex).fValue = CDbl(v)
            End If
        End If

        DefinesToParser()

    End Sub

    ''' <summary>
    ''' Blanks the name of the first matching entry instead of removing the entry. DefinesToParser
    ''' skips blank names, so the define disappears from the parser. For an unknown name nothing
    ''' changes, but the table is still rebuilt.
    ''' </summary>
    Private Sub RemoveDefine(ByVal sDef As String)

        Dim wIndex As Integer
        For wIndex = 1 To UBound(sDefines)
            If sDef = sDefines(wIndex).sDefine Then
                sDefines(wIndex).sDefine = ""
                Exit For
            End If
        Next

        DefinesToParser()

    End Sub

    ''' <summary>
    ''' Replaces all parser defines with the current list: string defines are passed with their
    ''' quoted text and numeric ones with fValue. AddDefine and RemoveDefine call this after every
    ''' change they make.
    ''' </summary>
    Private Sub DefinesToParser()

        Dim wIndex As Integer
        nFunct.ClearAllDefines()
        For wIndex = 1 To UBound(sDefines)
            If Not sDefines(wIndex).sDefine = "" Then
                If Not sDefines(wIndex).sValue = "" Then
                    nFunct.DefineStringDefine(sDefines(wIndex).sDefine, sDefines(wIndex).sValue)
                Else
                    nFunct.DefineDoubleDefine(sDefines(wIndex).sDefine, sDefines(wIndex).fValue)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Evaluates v as a parameter number and checks it with NumberExist. On success v becomes the
    ''' number and the result is empty; an unknown number sets v to 0 and returns an error text. The
    ''' number is rounded by CInt before the check, so 12.6 is looked up as 13 while v keeps 12.6.
    ''' </summary>
    Private Function EvaluateParNumber(ByRef v As Object) As String

        Dim lParNumber As Integer
        Dim o
        Dim fParNumber As Double

        fParNumber = nFunct.Evaluate(v)
        If nFunct.IsError = False Then
            lParNumber = CInt(fParNumber)
            If NumberExist(lParNumber, o) Then
                v = fParNumber
                EvaluateParNumber = ""
            Else
                v = 0
                EvaluateParNumber = "Error: Parameter " & fParNumber & " does not exist."
            End If
        Else
            EvaluateParNumber = "Error: " & nFunct.GetErrorMsg
        End If

    End Function

    ''' <summary>
    ''' Evaluates v with the parser and replaces it ByRef with the numeric result, or with 0 on
    ''' failure. The return value is the text reported through muResultText during evaluation: empty
    ''' when nothing was reported, or Error: followed by the parser message. Callers treat the empty
    ''' string as a plain successful evaluation.
    ''' </summary>
    Private Function EvaluateExpression(ByRef v As Object) As String

        Dim f As Double
        Dim sExpression As String

        muResultText = ""
        sExpression = v
        ' One trailing SEMICOLON is dropped, so statements may end with it as in C.
        If RightString(sExpression, 1) = SEMICOLON Then
            sExpression = LeftString(sExpression, Len(sExpression) - 1)
        End If

        f = nFunct.Evaluate(sExpression)
        If nFunct.IsError = False Then
            v = f
            EvaluateExpression = muResultText
            ' muResultText is cleared in both branches, so a report cannot carry over into the
            ' next line.
            muResultText = ""
        Else
            v = 0
            EvaluateExpression = "Error: " & nFunct.GetErrorMsg
            muResultText = ""
        End If

    End Function


    ''' <summary>
    ''' Rewrites ++, -- and square brackets in the text outside QUOTES and puts the quoted parts
    ''' back unchanged. The text is split at QUOTES, and the non-empty pieces alternate between
    ''' outside and inside. bOutside starts inverted, so the toggle on the first non-empty piece
    ''' sets the right state. Worked example: a text starting with QUOTES gives an empty first
    ''' piece, so bOutside starts True and the first non-empty piece counts as quoted.
    ''' </summary>
    Private Function ReplacePlusMinus(sText As String) As String

        Dim VSplit As Object
        Dim wCounter As Integer
        Dim bOutside As Boolean

        Dim sReturnText As String = ""

        sText = Trim(Replace(sText, vbCrLf, "  "))
        'Extract text in quotes
        VSplit = Split(sText, QUOTES)
        'Change text outside quotes
        If UBound(VSplit) >= 0 Then
            If VSplit(0) = "" Then
                bOutside = True
            Else
                bOutside = False
            End If
            For wCounter = 0 To UBound(VSplit)
                If VSplit(wCounter) <> "" Then
                    bOutside = Not bOutside
                    If bOutside Then
                        If InStr(VSplit(wCounter), PLUS & PLUS) <> 0 Then
                            ' The text left of ++ is repeated after EQUAL, followed by PLUS and
                            ' NUMMER: "i++" becomes "i=i+1".
                            VSplit(wCounter) = Replace(VSplit(wCounter), PLUS & PLUS,
                                                EQUAL & Left(VSplit(wCounter), InStr(VSplit(wCounter), PLUS & PLUS) - 1) &
                                                PLUS & NUMMER)
                        End If
                        If InStr(VSplit(wCounter), MINUS & MINUS) <> 0 Then
                            VSplit(wCounter) = Replace(VSplit(wCounter), MINUS & MINUS,
                                                EQUAL & Left(VSplit(wCounter), InStr(VSplit(wCounter), MINUS & MINUS) - 1) &
                                                MINUS & NUMMER)
                        End If

                        ' Square brackets become GetParamValue calls here, as they do in ParseLine
                        ' and SetVariable.
                        VSplit(wCounter) = Replace(VSplit(wCounter), "[", "GetParamValue(")
                        VSplit(wCounter) = Replace(VSplit(wCounter), "]", ")")
                    Else
                        'Put quotes back in
                        VSplit(wCounter) = QUOTES & VSplit(wCounter) & QUOTES
                    End If
                    ' Empty pieces are skipped entirely; they neither add text nor switch between
                    ' inside and outside.
                    sReturnText = sReturnText & VSplit(wCounter)
                End If
            Next
        Else
            sReturnText = sText
        End If

        ReplacePlusMinus = sReturnText


    End Function

    ''' <summary>
    ''' Returns the text of the named string define without its quotes. An unknown name or a numeric
    ''' define gives an empty string.
    ''' </summary>
    Private Function ReplaceStringDefine(sText As String) As String

        Dim wIndex As Integer
        Dim sReturnText As String
        sReturnText = ""
        For wIndex = 1 To UBound(sDefines)
            If sDefines(wIndex).sDefine = sText Then
                sReturnText = ReduceQuotes(sDefines(wIndex).sValue)
                Exit For
            End If
        Next
        ReplaceStringDefine = sReturnText

    End Function

    ''' <summary>
    ''' Moves lLine forward to the next line whose first non-blank character is {, and raises
    ''' lBlockDepth only if such a line exists. At the end of the file, lLine is left past the last
    ''' line.
    ''' </summary>
    Private Function SearchBlockBegin(ByRef lLine As Integer) As Boolean
        Dim sLineText As String
        Dim bFound As Boolean
        Dim bLineExists As Boolean

        sLineText = ""
        bFound = False
        Do
            lLine = lLine + 1
            bLineExists = GetTestLine(lLine, sLineText)
        Loop While Left(Trim(sLineText), 1) <> "{" And bLineExists

        If bLineExists Then
            lBlockDepth = lBlockDepth + 1
        End If
    End Function

    ''' <summary>
    ''' Skips from inside a block to the brace that closes it and lowers lBlockDepth by one.
    ''' lCurrentDepth counts braces starting from the current depth. Worked example: at depth 2, an
    ''' inner { gives 3, its } gives 2, and the next } gives 1, which is below 2 and ends the
    ''' search. When the very next line is else, SearchBlockBegin enters the else block so its body
    ''' runs. The loop also ends at the end of the file.
    ''' </summary>
    Private Function SearchBlockEnd(ByRef lLine As Integer) As Boolean
        Dim sLineText As String
        Dim bLineExists As Boolean
        Dim sFirstChar As String
        Dim lCurrentDepth As Integer

        Dim sKeyword As String

        sLineText = ""
        sKeyword = ""
        lCurrentDepth = lBlockDepth
        SearchBlockEnd = False
        Do
            lLine = lLine + 1
            bLineExists = GetTestLine(lLine, sLineText)
            sFirstChar = Left(Trim(sLineText), 1)
            Select Case sFirstChar
                Case "{"
                    lCurrentDepth = lCurrentDepth + 1
                Case "}"
                    lCurrentDepth = lCurrentDepth - 1
                    If lCurrentDepth < lBlockDepth Then
                        If IsLineKeyword(lLine + 1, sLineText, sKeyword, 0) Then
                            If sKeyword = "else" Then
                                SearchBlockBegin(lLine)
                            End If
                        End If
                        lBlockDepth = lBlockDepth - 1
                        SearchBlockEnd = True
                    End If
            End Select
        Loop Until SearchBlockEnd = True Or bLineExists = False

    End Function

    ''' <summary>
    ''' Reads line lLine of the running script into sLineText and returns False once lLine is past
    ''' the last line. The source is the editor text when lSciHandle is positive, and vEcuTestLines
    ''' otherwise. Tabs are removed and line breaks become spaces before trailing blanks are cut, so
    ''' callers get only the statement text.
    ''' </summary>
    Public Function GetTestLine(ByRef lLine As Integer, ByRef sLineText As String) As Boolean

        Dim lCounter As Integer
        Dim lMaxIndex As Integer

        If lSciHandle > 0 Then
            lMaxIndex = gfrmEcuTest.Scintilla.Lines.Count
        Else
            lMaxIndex = UBound(vEcuTestLines) + 1
        End If
        If lLine < lMaxIndex Then
            If lSciHandle > 0 Then
                lCounter = gfrmEcuTest.Scintilla.Lines(lLine).Length
                ' Editor lines shorter than two characters are read as empty.
                If lLine >= 0 And lCounter > 1 Then
                    sLineText = Space(lCounter)
                    sLineText = gfrmEcuTest.Scintilla.Lines(lLine).Text
                Else
                    sLineText = ""
                End If
            Else
                ' In console mode a negative index gives an empty line, as in the editor.
                If lLine < 0 Then
                    sLineText = ""
                Else
                    sLineText = vEcuTestLines(lLine)
                End If
            End If
            sLineText = RTrim(Replace(sLineText, vbTab, ""))
            ' A line may also end in a bare line feed (the editor's text box, a file written on Linux).
            sLineText = RTrim(Replace(Replace(sLineText, vbCrLf, "  "), vbLf, " "))
            GetTestLine = True
        Else
            GetTestLine = False
            sLineText = ""
        End If

    End Function

    ''' <summary>
    ''' Checks whether the next statement line is else. If it is, the else block is entered, lLine
    ''' moves to its brace and the result is True; otherwise lLine is unchanged and the result is
    ''' False.
    ''' </summary>
    Private Function CheckElse(ByRef lLine As Integer) As Boolean

        Dim sLineText As String
        Dim sKeyword As String
        Dim lTempLine As Integer

        sLineText = ""
        sKeyword = ""
        lTempLine = lLine
        CheckElse = False

        If FindNextLine(lTempLine, sLineText, sKeyword) Then
            If sKeyword = "else" Then
                SearchBlockBegin(lTempLine)
                lLine = lTempLine
                CheckElse = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Advances lLine to the next line that should run and returns True for it, or False at the end
    ''' of the file. Statement lines (keyword or variable) are returned. Empty lines, comments and
    ''' lines starting with { or } are passed over, and any other text stops the search with
    ''' bSyntaxError set. With bSearchBlockEnd it also handles closing braces and else lines met
    ''' during normal execution.
    ''' </summary>
    Public Function FindNextLine(ByRef lLine As Integer, ByRef sLineText As String, ByRef sKeyword As String,
                                 Optional ByVal bSearchBlockEnd As Boolean = False,
                                 Optional ByRef bSyntaxError As Boolean = False) As Boolean

        Dim bLineExists As Boolean

        FindNextLine = False

        Do
            'Move pointer to next line
            lLine = lLine + 1
            'Get content of next line
            bLineExists = GetTestLine(lLine, sLineText)

            If bLineExists Then
                ' Extract key word and determine index of the key word
                FindNextLine = IsLineKeyword(lLine, sLineText, sKeyword, 0)

                If bSearchBlockEnd Then
                    bLineIsLoopEnd = False
                    If Left(Trim(sLineText), 1) = "}" Then
                        If lBlockDepth <= UBound(sBlockStack) Then
                            If sBlockStack(lBlockDepth).eBlockType <> eBlockTypeEnum.eIfBlock Then
                                bLineIsLoopEnd = True
                                lLine = sBlockStack(lBlockDepth).lLine
                                FindNextLine = True
                            End If
                        End If
                        lBlockDepth = lBlockDepth - 1
                    Else
                        ' Meeting else here means the if body before it has just run. The else
                        ' block is therefore entered and at once skipped to its closing brace, and
                        ' the search continues after it.
                        If sKeyword = "else" Then
                            FindNextLine = False
                            SearchBlockBegin(lLine)
                            SearchBlockEnd(lLine)
                        End If
                    End If
                End If

                ' A line that is neither a keyword nor a variable stops the search as a syntax
                ' error, unless it is empty or its first two characters equal KOMMENTAR, or it
                ' starts with a brace.
                If Not FindNextLine Then
                    If Not sLineText = "" Then
                        If LeftString(Trim(sLineText), 2) <> KOMMENTAR And LeftString(Trim(sLineText), 1) <> "{" And LeftString(Trim(sLineText), 1) <> "}" Then
                            bSyntaxError = True
                            FindNextLine = True
                        End If
                    End If
                End If
            End If

            'Until found new line or end of lines
        Loop Until FindNextLine Or bLineExists = False


    End Function

    ''' <summary>
    ''' Reads line lLine and tells whether it is a statement, checking first for a keyword and then
    ''' for a line starting with a declared variable. bKeyWordOrVariable is True only for keywords,
    ''' which makes ParseLine evaluate the line instead of assigning. With bCheckVariable, a line
    ''' with EQUAL, ++ or -- before any comment marker also counts, and lKeywordIndex is then set to
    ''' -1.
    ''' </summary>
    Public Function IsLineKeyword(ByVal lLine As Integer, Optional ByRef sLineText As String = "",
                                  Optional ByRef sKeyword As String = "", Optional ByRef lKeywordIndex As Integer = 0,
                                  Optional ByVal bCheckVariable As Boolean = False, Optional ByRef bKeyWordOrVariable As Boolean = False) As Boolean

        Dim lTemp As Integer

        sKeyword = ""
        bKeyWordOrVariable = False

        IsLineKeyword = GetTestLine(lLine, sLineText)

        If IsLineKeyword Then
            ' Extract key word and determine index of the key word
            IsLineKeyword = IsKeyword(sLineText, sKeyword, lKeywordIndex)

            ' The keyword check comes first, so a keyword wins over a variable with the same
            ' leading word.
            If IsLineKeyword = False Then IsLineKeyword = IsVariable(sLineText, sKeyword) Else bKeyWordOrVariable = True
            If IsLineKeyword = False And bCheckVariable Then
                lTemp = InStr(sLineText, EQUAL)
                If lTemp = 0 Then
                    lTemp = InStr(sLineText, PLUS & PLUS)
                End If
                If lTemp = 0 Then
                    lTemp = InStr(sLineText, MINUS & MINUS)
                End If
                If lTemp > 0 Then
                    If (InStr(sLineText, KOMMENTAR) = 0) Or (lTemp < InStr(sLineText, KOMMENTAR)) Then
                        IsLineKeyword = True
                        lKeywordIndex = -1
                    End If
                End If

            End If
        End If

    End Function

    ''' <summary>
    ''' Runs a test file by name. A relative name is taken relative to the application's start
    ''' directory, and that file's directory becomes sTestBasePath. After loading, it opens the
    ''' console in console mode, initialises keywords before defines and starts the run with
    ''' RunTest(True). It returns False when the file cannot be loaded; exceptions are written to
    ''' the console and also give False.
    ''' </summary>
    Public Function RunEcuTest(ByVal sFile As String) As Boolean

        Try

            RunEcuTest = False

            If IsRelativePath(sFile) Then
                sFile = Application.StartupPath & "\" & sFile
            End If
            sFileDlg(eFileName.EcuTestFile).sPath = GetPath(sFile)
            sFileDlg(eFileName.EcuTestFile).sFileName = GetFilename(sFile)
            'Set path for test files
            sTestBasePath = sFileDlg(eFileName.EcuTestFile).sPath

            If LoadTestFile() Then
                If bEcuTestConsole Then
                    ConsoleEnabled = OpenConsole()
                End If
                InitKeywords()
                InitDefines()
                RunTest(True)
                RunEcuTest = True
            Else
                RunEcuTest = False
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Executes one line and decides how the run continues. It runs lRunLine and finds the next
    ''' line with FindNextLine. It then either stops on a syntax error, pauses for step mode, a
    ''' breakpoint or a wait, unwinds finished include files, ends the test, or re-arms tmrEcuTest.
    ''' bRunOrStep is True for a continuous run and False for a single step.
    ''' </summary>
    Public Sub RunTest(bRunOrStep As Boolean)

        Dim sLineText As String
        Dim sKeyword As String
        Dim bMakeStep As Boolean
        Dim bInLoop As Boolean
        Dim bSyntaxError As Boolean
        Dim bNextLineOk As Boolean
        Dim bLineIsBreak As Boolean
        Dim sMsg As String

        sLineText = ""
        sKeyword = ""

        bLastDebugWasRunOrStep = bRunOrStep

        bMakeStep = False
        ' On the first step of a run in the editor, the logs are cleared, Stop is enabled and Open
        ' is disabled. StopEcuTest sets bInitLogging again for the next run.
        If lSciHandle > 0 Then
            If gfrmEcuTest.bInitLogging Then
                gfrmEcuTest.bInitLogging = False
                gfrmEcuTest.GridClear(gfrmEcuTest.FlxGrdDebugLog, False)
                gfrmEcuTest.mbrMain.Items.Item("btnStop").Enabled = True
                gfrmEcuTest.mbrMain.Items.Item("btnOpen").Enabled = False
                gfrmEcuTest.GridClear(gfrmEcuTest.FlxGrdTestCases, True)
            End If
        End If

        RunLine(lRunLine, bRunOrStep)

        If bAbortTest = False Then
            ' lRunLine is moved to the next line here, before that line runs on the next call.
            ' Breakpoint checks and step display therefore apply to the line about to execute.
            bNextLineOk = FindNextLine(lRunLine, sLineText, sKeyword, True, bSyntaxError)
            If bNextLineOk Then
                If bSyntaxError Then
                    ' A syntax error stops the test only when SetTestStop asked for it. Otherwise
                    ' the run goes on, and RunLine later finds no statement in that line and
                    ' passes over it.
                    If bStopOnSyntaxError Then
                        sMsg = "Line " & Right(SPACE3 & (lRunLine + 1), 3) & COLON_SPACE & "Syntax Error."
                        If lSciHandle > 0 Then
                            gfrmEcuTest.DebugText(sMsg)
                        End If
                        If bEcuTestConsole Then
                            If ConsoleEnabled Then
                                Console.WriteLine(sMsg)
                            End If
                        End If
                        sEcuLogText.AppendLine(sMsg)

                        sMsg = "Line " & Right(SPACE3 & (lRunLine + 1), 3) & COLON_SPACE & "Test stopped."
                        If lSciHandle > 0 Then
                            gfrmEcuTest.DebugText(sMsg)
                        End If
                        If bEcuTestConsole Then
                            If ConsoleEnabled Then
                                Console.WriteLine(sMsg)
                            End If
                        End If
                        muAbortTest()
                    End If
                Else
                    bLineIsBreak = False
                    If lSciHandle > 0 Then
                        ' A breakpoint is a marker bit on the editor line; the run pauses before
                        ' that line executes.
                        If (gfrmEcuTest.Scintilla.Lines(lRunLine).MarkerGet() And (1 << eMarker.line_breakpoint)) > 0 Then
                            bLineIsBreak = True
                        End If
                    End If
                    ' Step mode, a breakpoint or a pending wait all set bMakeStep, which prevents
                    ' the 1 ms re-arm below. A wait still re-arms the timer with its own interval,
                    ' and ShowStep is skipped for it.
                    If (bRunOrStep = False) Or (bLineIsBreak) Or (bLineIsWait) Then
                        If Not bLineIsWait And lSciHandle > 0 Then
                            Call gfrmEcuTest.ShowStep()
                        End If
                        bMakeStep = True
                    End If
                End If
            Else
                ' At the end of an included file, the previous file is restored at its #include
                ' line and the search continues from there. This repeats while restored files also
                ' have no further lines.
                bInLoop = False
                Do While bInLoop = False And lIncludeStack > 0

                    IncludeFileBack()

                    bInLoop = FindNextLine(lRunLine, sLineText, sKeyword, True)

                Loop
                ' No more lines to be executed!
                If bInLoop = False And bLineIsWait = False Then
                    ' StopEcuTest is skipped while a wait from the last line is pending, so the
                    ' wait still runs; the stop then happens on the following call.
                    StopEcuTest()
                End If
            End If

            ' Re-arms the timer unless the run pauses, was aborted, or was stopped (lRunLine is -1
            ' after StopEcuTest); a pending wait always reaches this branch. Worked example:
            ' Wait(1.5) sets lEcuTestWaitTime to 1500, which becomes the next interval, while
            ' normal lines continue after 1 ms.
            If Not (bMakeStep Or lRunLine = -1 Or bAbortTest) Or bLineIsWait Then
                ' A wait of 0 s leaves the timer off and bTestRunning False, so the run does not
                ' continue by itself.
                If bLineIsWait And lEcuTestWaitTime = 0 Then
                    bLineIsWait = False
                    bTestRunning = False
                Else
                    If bLineIsWait Then
                        bLineIsWait = False
                        gfrmMain.tmrEcuTest.Interval = lEcuTestWaitTime
                    Else
                        gfrmMain.tmrEcuTest.Interval = 1
                    End If
                    gfrmMain.tmrEcuTest.Enabled = True
                    bTestRunning = True
                End If
            Else
                bTestRunning = False
            End If
        End If
        ' The abort flag only affects this call, so it is reset here for the next run.
        bAbortTest = False

    End Sub

    ''' <summary>
    ''' Executes line lLine if it is a statement: the line is marked in the editor, parsed, and
    ''' recorded as the current run position together with the current file. A non-statement line
    ''' does nothing, but the variable view is still refreshed.
    ''' </summary>
    Public Sub RunLine(ByRef lLine As Integer, ByVal bRunOrStep As Boolean)

        Dim sLineText As String
        Dim sKeyword As String
        Dim lKeywordIndex As Integer
        Dim bKeyWordOrVariable As Boolean

        sLineText = ""
        sKeyword = ""

        If lSciHandle > 0 Then
            gfrmEcuTest.mbrMain.Items.Item("btnStop").Enabled = True
            gfrmEcuTest.mbrMain.Items.Item("btnOpen").Enabled = False
            gfrmEcuTest.Scintilla.Markers.Item(eMarker.current_line).DeleteAll()
            gfrmEcuTest.Scintilla.Markers.Item(eMarker.current_breakpoint).DeleteAll()
        End If

        If IsLineKeyword(lLine, sLineText, sKeyword, lKeywordIndex, False, bKeyWordOrVariable) Then
            If lSciHandle > 0 Then
                gfrmEcuTest.Scintilla.Lines(lLine).MarkerAdd(eMarker.current_breakpoint)
                gfrmEcuTest.Scintilla.Lines(lLine).Goto()
            End If
            ParseLine(sLineText, lLine, sKeyword, lKeywordIndex, bKeyWordOrVariable)
            lCurrentRunLine = lLine
            sCurrentTestFile = sFileDlg(eFileName.EcuTestFile).sPath & sFileDlg(eFileName.EcuTestFile).sFileName
        End If

        If lSciHandle > 0 Then
            gfrmEcuTest.UpdateVariables()
        End If

    End Sub

    ''' <summary>
    ''' Ends the run. It clears the wait, running and stop flags, resets the editor's markers and
    ''' buttons, returns to the top-level file when inside includes, and resets parser state through
    ''' InitDefines. In console mode it also stops communication, frees the console and closes the
    ''' application.
    ''' </summary>
    Public Sub StopEcuTest()

        bLineIsWait = False
        bTestRunning = False
        bStopOnTestCaseError = False
        bStopOnSyntaxError = False
        lCurrentRunLine = -1
        If lSciHandle > 0 Then
            gfrmMain.tmrEcuTest.Enabled = False
            gfrmEcuTest.Scintilla.Markers.Item(eMarker.current_line).DeleteAll()
            gfrmEcuTest.Scintilla.Markers.Item(eMarker.current_breakpoint).DeleteAll()
            gfrmEcuTest.bInitLogging = True
            gfrmEcuTest.mbrMain.Items.Item("btnStop").Enabled = False
            gfrmEcuTest.mbrMain.Items.Item("btnOpen").Enabled = True
            gfrmEcuTest.GridClear(gfrmEcuTest.FlxGrdWatch, True)
        End If

        If lIncludeStack > 0 Then
            ' Setting the depth to 1 makes IncludeFileBack restore sIncludeStack(1), the top-level
            ' file, in one step. Worked example: with three nested includes, the run returns
            ' straight to the file that made the first include.
            lIncludeStack = 1
            IncludeFileBack()
        End If

        ' InitDefines also empties the log buffer, so any log must be written before this call, as
        ' muAbortTest does.
        InitDefines()
        If lSciHandle = 0 Then
            'EcuTest run by console
            'End communication
            StopCommunication(True, False)
            If ConsoleEnabled Then
                FreeConsole()
            End If
            CloseApp(0)
        End If


    End Sub

    ''' <summary>
    ''' Loads the current test file named in sFileDlg. In editor mode it goes into the editor with a
    ''' save point, restored breakpoints and an empty undo history; in console mode it goes into
    ''' vEcuTestLines. Returns False when the file does not exist or loading throws; an exception is
    ''' also shown in a message box.
    ''' </summary>
    Public Function LoadTestFile() As Boolean

        Dim file As Integer
        Dim sContent As String

        Try
            LoadTestFile = False
            If System.IO.File.Exists(sFileDlg(eFileName.EcuTestFile).sPath & sFileDlg(eFileName.EcuTestFile).sFileName) Then

                If lSciHandle > 0 Then
                    file = FreeFile()
                    FileOpen(file, sFileDlg(eFileName.EcuTestFile).sPath & sFileDlg(eFileName.EcuTestFile).sFileName, OpenMode.Binary, OpenAccess.Read)
                    sContent = Space(LOF(file))
                    FileGet(file, sContent)
                    FileClose(file)

                    gfrmEcuTest.Scintilla.Text = sContent
                    gfrmEcuTest.Scintilla.SetSavePoint()

                    gfrmEcuTest.NewEcuFile(sFileDlg(eFileName.EcuTestFile).sPath & sFileDlg(eFileName.EcuTestFile).sFileName)

                    gfrmEcuTest.SetFormCaption()
                    gfrmEcuTest.SetBreakpoints(True)

                    gfrmEcuTest.Scintilla.EmptyUndoBuffer()
                Else
                    vEcuTestLines = OpenParFile(sFileDlg(eFileName.EcuTestFile).sPath & sFileDlg(eFileName.EcuTestFile).sFileName)
                End If
                LoadTestFile = True
            End If
        Catch ex As Exception
            NORROLIXMsgBox(ex.ToString, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel, "FenneVik", -1)
            LoadTestFile = False
        End Try

    End Function

    Public Sub IncludeFile(ByVal sFunctionText As String, ByVal lLine As Integer)

        If lSciHandle > 0 Then
            If gfrmEcuTest.Scintilla.Modified Then
                gfrmEcuTest.SaveTestFile(eSaveModes.eSaveAll)
            End If
            gfrmEcuTest.SaveBreakpoints()

            gfrmEcuTest.Scintilla.Markers.Item(0).DeleteAll()
            gfrmEcuTest.Scintilla.Markers.Item(1).DeleteAll()
            gfrmEcuTest.Scintilla.Markers.Item(2).DeleteAll()
            gfrmEcuTest.Scintilla.Markers.Item(3).DeleteAll()
        End If

        lIncludeStack = lIncludeStack + 1
        ReDim Preserve sIncludeStack(lIncludeStack)
        sIncludeStack(lIncludeStack).lLine = lLine
        sIncludeStack(lIncludeStack).sFile = sFileDlg(eFileName.EcuTestFile).sPath & sFileDlg(eFileName.EcuTestFile).sFileName

        sFileDlg(eFileName.EcuTestFile).sPath = GetPath(sFunctionText)
        sFileDlg(eFileName.EcuTestFile).sFileName = GetFilename(sFunctionText)

        LoadTestFile()
        lRunLine = -1


    End Sub

    ''' <summary>
    ''' Returns from an included file to the file below it on the stack, first saving the editor
    ''' text and breakpoints. lRunLine is set to the #include line, so the next FindNextLine resumes
    ''' after it. With an empty stack nothing happens.
    ''' </summary>
    Public Sub IncludeFileBack()

        If lIncludeStack > 0 Then
            If lSciHandle > 0 Then
                If gfrmEcuTest.Scintilla.Modified Then
                    gfrmEcuTest.SaveTestFile(eSaveModes.eSaveAll)
                End If
                gfrmEcuTest.SaveBreakpoints()

                gfrmEcuTest.Scintilla.Markers.Item(0).DeleteAll()
                gfrmEcuTest.Scintilla.Markers.Item(1).DeleteAll()
                gfrmEcuTest.Scintilla.Markers.Item(2).DeleteAll()
                gfrmEcuTest.Scintilla.Markers.Item(3).DeleteAll()
            End If

            sFileDlg(eFileName.EcuTestFile).sPath = GetPath(sIncludeStack(lIncludeStack).sFile)
            sFileDlg(eFileName.EcuTestFile).sFileName = GetFilename(sIncludeStack(lIncludeStack).sFile)

            LoadTestFile()
            lRunLine = sIncludeStack(lIncludeStack).lLine
            sCurrentTestFile = sIncludeStack(lIncludeStack).sFile
            lCurrentRunLine = lRunLine
            lIncludeStack = lIncludeStack - 1
        End If

    End Sub

    Public Sub GetNextInstructionBrackets(ByVal lNextLine As Integer)

        Dim sLineText As String
        Dim sKeyword As String
        Dim wStartBrace As Integer
        Dim wEndBrace As Integer
        Dim sBracketText As String
        Dim vSplit As Object

        Dim bLineExists As Boolean

        sLineText = ""
        sKeyword = ""
        lBlockDepth = 0
        ReDim sBlockStack(0)

        Dim lTempLine As Integer
        lTempLine = -1

        Do
            'Move pointer to next line
            lTempLine = lTempLine + 1
            'Get content of next line
            bLineExists = GetTestLine(lTempLine, sLineText)

            If bLineExists Then
                ' Extract key word and determine index of the key word
                If IsLineKeyword(lTempLine, sLineText, sKeyword) Then
                    Select Case sKeyword
                        Case "if", "for", "while"
                            wStartBrace = InStr(1, sLineText, KLAMMER_AUF, vbBinaryCompare) + 1
                            wEndBrace = InStrRev(sLineText, KLAMMER_ZU)
                            If wEndBrace > wStartBrace Then
                                sBracketText = Mid(sLineText, wStartBrace, wEndBrace - wStartBrace)
                            Else
                                sBracketText = Trim(sLineText)
                            End If

                            lBlockDepth = lBlockDepth + 1
                            ReDim Preserve sBlockStack(lBlockDepth)
                            sBlockStack(lBlockDepth).lLine = lTempLine
                            sBlockStack(lBlockDepth).lDepth = lBlockDepth

                            Select Case sKeyword
                                Case "if"
                                    sBlockStack(lBlockDepth).eBlockType = eBlockTypeEnum.eIfBlock
                                    sBlockStack(lBlockDepth).sCondition = sBracketText
                                Case "for"
                                    vSplit = Split(sBracketText, SEMICOLON)
                                    sBlockStack(lBlockDepth).eBlockType = eBlockTypeEnum.eForBlock
                                    sBlockStack(lBlockDepth).sCondition = vSplit(1)
                                    ' SEMICOLON is appended to the increment; SetVariable drops it
                                    ' again before evaluating.
                                    sBlockStack(lBlockDepth).sIncrement = vSplit(2) & SEMICOLON
                                Case "while"
                                    sBlockStack(lBlockDepth).eBlockType = eBlockTypeEnum.eWhileBlock
                                    sBlockStack(lBlockDepth).sCondition = sBracketText
                            End Select

                            lBlockDepth = lBlockDepth - 1

                    End Select
                Else
                    If Left(Trim(sLineText), 1) = "{" Then
                        lBlockDepth = lBlockDepth + 1
                    Else
                        If Left(Trim(sLineText), 1) = "}" Then
                            lBlockDepth = lBlockDepth - 1
                        End If
                    End If
                End If


            End If
            'Until line number
        Loop While lTempLine < lNextLine

    End Sub

    ''' <summary>
    ''' Returns the system millisecond timer in seconds; for example, 12345 ms gives 12.345.
    ''' </summary>
    Public Function muGetTimer() As Double

        muGetTimer = GetWinMsTimer / 1000

    End Function

    ''' <summary>
    ''' Stops the communication when online and reports either outcome. Returns 0 in both cases and
    ''' -1 when the parser is already in error.
    ''' </summary>
    Public Function muCommStop() As Double

        If Not nFunct.IsError Then
            If bOnline Then
                StopCommunication(True, True)
                muResultText = "Communication stopped."
            Else
                muResultText = "Communication already stopped."
            End If
            muCommStop = 0
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muCommStop = -1
        End If

    End Function

    ''' <summary>
    ''' Stores the parameters in the control unit through SaveParameter, which requires an online
    ''' connection and an initialised version. SaveParameter's return code is passed on, with 0
    ''' meaning success. In the editor, bInCommandMode is set around the call.
    ''' </summary>
    Public Function muStoreParams() As Double

        Dim lReturnCode As Integer

        If Not nFunct.IsError Then
            If lSciHandle > 0 Then
                bInCommandMode = True
            End If
            If bOnline And bVersionInit Then
                lReturnCode = SaveParameter(False)
                If lReturnCode = 0 Then
                    muResultText = "Storing successful."
                    muStoreParams = 0
                Else
                    muResultText = "Error: Return code = " & lReturnCode
                    muStoreParams = lReturnCode
                End If
            Else
                muResultText = "Error: Communication is offline."
                muStoreParams = -1
            End If
            If lSciHandle > 0 Then
                bInCommandMode = False
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muStoreParams = -1
        End If

    End Function

    ''' <summary>
    ''' Resets the control unit and judges success by wGlobalHandOver afterwards. Otherwise the
    ''' return value is sWaiting.wReturnValue, and the no-connection code produces the offline
    ''' message.
    ''' </summary>
    Public Function muReset() As Double

        If Not nFunct.IsError Then
            If lSciHandle > 0 Then
                bInCommandMode = True
            End If
            If bOnline And bVersionInit Then
                ResetControlUnit(True, "", "")
                If wGlobalHandOver = eHandOver._onAutoreset Then
                    muResultText = "Reset control unit successful."
                    muReset = 0
                Else
                    If sWaiting.wReturnValue = eCommErrors.ErrCommNoConnection Then
                        muResultText = "Error: Communication is offline."
                        muReset = -1
                    Else
                        muResultText = "Error: Return Code = " & sWaiting.wReturnValue
                    End If
                    muReset = sWaiting.wReturnValue
                End If
            Else
                muResultText = "Error: Communication is offline."
                muReset = -1
            End If
            If lSciHandle > 0 Then
                bInCommandMode = False
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muReset = -1
        End If

    End Function

    ''' <summary>
    ''' Maps CommEraseError's result: -1 means offline, 0 means cleared, and any other value is an
    ''' error. This function returns 0 only for success and -1 otherwise.
    ''' </summary>
    Public Function muEraseError() As Double

        If Not nFunct.IsError Then
            If bOnline And bVersionInit Then
                Select Case CommEraseError()
                    Case -1
                        muResultText = "Error: Communication is offline."
                        muEraseError = -1
                    Case 0
                        muResultText = "Error memory cleared"
                        muEraseError = 0
                    Case Else
                        muResultText = "Error: Error memory could not be cleared."
                        muEraseError = -1
                End Select
            Else
                muResultText = "Error: Communication is offline."
                muEraseError = -1
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muEraseError = -1
        End If

    End Function

    ''' <summary>
    ''' Starts a test section: it resets the three counters, records the start time and the unquoted
    ''' title, and writes both to the log buffer. Text already in the buffer stays there.
    ''' </summary>
    Public Function muBeginTest(ByVal sFunctionText As String) As Double

        If Not nFunct.IsError Then
            lTestCounter = 0
            lFailCounter = 0
            lErrorCounter = 0
            nTestStartTime = Now
            muResultText = ReduceQuotes(sFunctionText)
            sCurrentTest = muResultText
            sEcuLogText.AppendLine("Test started: " & muResultText)
            sEcuLogText.AppendLine("Test start time: " & Format(nTestStartTime, "dd.MM.yyyy") & " " & Format(nTestStartTime, "HH:mm:ss"))

            muBeginTest = 0
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muBeginTest = -1
        End If

    End Function

    ''' <summary>
    ''' Variants of EndTest and AbortTest that append to the log file instead of overwriting it.
    ''' </summary>
    Public Function muEndTestAndAppendLog() As Double
        Return muEndTest(True)
    End Function
    Public Function muAbortTestAndAppendLog() As Double
        Return muAbortTest(True)
    End Function

    ''' <summary>
    ''' Finishes the test. It builds the summary (for example, 10 tests with 3 failures give Tests
    ''' passed: 7) and adds the error count when errors occurred. Summary, end time and duration are
    ''' written to the log file only when SetLogFile gave a path and the buffer holds text; a backup
    ''' is made first, and bTextAppend chooses between appending and overwriting. Returns the error
    ''' count, or -1 when the parser is in error.
    ''' </summary>
    Public Function muEndTest(Optional bTextAppend As Boolean = False) As Double

        Dim nFileNo As Integer

        Try
            If Not nFunct.IsError Then

                muResultText = "Tests performed: " & lTestCounter & "; " &
                    "Tests passed: " & lTestCounter - lFailCounter & "; " &
                    "Tests failed: " & lFailCounter

                If lErrorCounter > 0 Then
                    muResultText = muResultText & "; " &
                        "Errors occured: " & lErrorCounter
                End If

                If sLogFile <> "" And sEcuLogText.Length > 0 Then
                    nTestEndTime = Now
                    sEcuLogText.AppendLine(muResultText)
                    sEcuLogText.AppendLine("Test finished.")

                    sEcuLogText.AppendLine("Test end time: " & Format(nTestEndTime, "dd.MM.yyyy") & " " & Format(nTestEndTime, "HH:mm:ss"))
                    sEcuLogText.AppendLine("Test duration: " & GetDauer(nTestStartTime, nTestEndTime))
                    sEcuLogText.AppendLine("")

                    MakeBackup(sLogFile)
                    nFileNo = FreeFile()
                    If bTextAppend Then
                        FileOpen(nFileNo, sLogFile, OpenMode.Append)
                    Else
                        FileOpen(nFileNo, sLogFile, OpenMode.Output)
                    End If
                    PrintLine(nFileNo, sEcuLogText.ToString())
                    FileClose(nFileNo)

                End If
                ' The buffer is not cleared here, so a later save writes the same text again.
                muEndTest = lErrorCounter
            Else
                muResultText = "Error: " & nFunct.GetErrorMsg
                muEndTest = -1
            End If
        Catch ioex As IO.IOException
            NORROLIXMsgBox("File " & sLogFile & " cannot be saved." & vbCrLf &
                                     "Make sure that this file is not used by another application.", MsgBoxStyle.Exclamation, "FenneVik", -1)
        Catch ex As Exception
            NORROLIXMsgBox(ex.ToString, MsgBoxStyle.Exclamation, "FenneVik", -1)
        End Try

    End Function

    ''' <summary>
    ''' Works like muEndTest, but marks the test as aborted and then ends the run. The log file is
    ''' written before StopEcuTest is called, because StopEcuTest empties the log buffer through
    ''' InitDefines.
    ''' </summary>
    Public Function muAbortTest(Optional bTextAppend As Boolean = False) As Double

        Dim nFileNo As Integer

        Try
            If Not nFunct.IsError Then

                muResultText = "Tests performed: " & lTestCounter & "; " &
                    "Tests passed: " & lTestCounter - lFailCounter & "; " &
                    "Tests failed: " & lFailCounter

                If lErrorCounter > 0 Then
                    muResultText = muResultText & "; " &
                        "Errors occured: " & lErrorCounter
                End If

                If sLogFile <> "" And sEcuLogText.Length > 0 Then
                    nTestEndTime = Now
                    sEcuLogText.AppendLine(muResultText)
                    sEcuLogText.AppendLine("Test aborted.")
                    sEcuLogText.AppendLine("Test end time: " & Format(nTestEndTime, "dd.MM.yyyy") & " " & Format(nTestEndTime, "HH:mm:ss"))
                    sEcuLogText.AppendLine("Test duration: " & GetDauer(nTestStartTime, nTestEndTime))
                    sEcuLogText.AppendLine("")

                    MakeBackup(sLogFile)
                    nFileNo = FreeFile()
                    If bTextAppend Then
                        FileOpen(nFileNo, sLogFile, OpenMode.Append)
                    Else
                        FileOpen(nFileNo, sLogFile, OpenMode.Output)
                    End If
                    PrintLine(nFileNo, sEcuLogText.ToString())
                    FileClose(nFileNo)

                End If
                StopEcuTest()
                ' Set after StopEcuTest so that the current RunTest call neither looks for nor
                ' schedules another line.
                bAbortTest = True

                muAbortTest = lErrorCounter
            Else
                muResultText = "Error: " & nFunct.GetErrorMsg
                muAbortTest = -1
            End If
        Catch ioex As IO.IOException
            NORROLIXMsgBox("File " & sLogFile & " cannot be saved." & vbCrLf &
                                     "Make sure that this file is not used by another application.", MsgBoxStyle.Exclamation, "FenneVik", -1)
        Catch ex As Exception
            NORROLIXMsgBox(ex.ToString, MsgBoxStyle.Exclamation, "FenneVik", -1)
        End Try

    End Function

    ''' <summary>
    ''' Writes the log buffer as it is, without summary or end time, to sLogFile. Nothing is written
    ''' when no log file is set or the buffer is empty, and the result is 0 in that case too.
    ''' </summary>
    Public Function muSaveLogFile(Optional bTextAppend As Boolean = False) As Double
        Dim nFileNo As Integer
        Try
            If Not nFunct.IsError Then
                If sLogFile <> "" And sEcuLogText.Length > 0 Then
                    MakeBackup(sLogFile)
                    nFileNo = FreeFile()
                    If bTextAppend Then
                        FileOpen(nFileNo, sLogFile, OpenMode.Append)
                    Else
                        FileOpen(nFileNo, sLogFile, OpenMode.Output)
                    End If
                    PrintLine(nFileNo, sEcuLogText.ToString())
                    FileClose(nFileNo)
                End If
                muSaveLogFile = 0

            Else
                muResultText = "Error: " & nFunct.GetErrorMsg
                muSaveLogFile = -1
            End If
        Catch ioex As IO.IOException
            NORROLIXMsgBox("File " & sLogFile & " cannot be saved." & vbCrLf &
                                     "Make sure that this file is not used by another application.", MsgBoxStyle.Exclamation, "FenneVik", -1)

        Catch ex As Exception
            NORROLIXMsgBox(ex.ToString, MsgBoxStyle.Exclamation, "FenneVik", -1)
        End Try

    End Function

    Public Function muAppendLogFile() As Double
        Return muSaveLogFile(True)
    End Function

    ''' <summary>
    ''' Passes True on, so the buffer is appended to the named file.
    ''' </summary>
    Public Function muAppendLogInFile(ByVal sFunctionText As String, Optional bTextAppend As Boolean = False) As Double
        Return muSaveLogFile(sFunctionText, True)
    End Function

    ''' <summary>
    ''' Writes the log buffer to the named file, resolved against sTestBasePath when relative; the
    ''' file's directory must exist. A backup is made first, and bTextAppend chooses between
    ''' appending and overwriting.
    ''' </summary>
    Public Function muSaveLogFile(ByVal sFunctionText As String, Optional bTextAppend As Boolean = False) As Double

        Try
            If Not nFunct.IsError Then
                Dim nFileNo As Integer
                Dim sFile As String
                sFile = ReduceQuotes(sFunctionText)
                If IsRelativePath(sFile) Then
                    sFile = sTestBasePath & sFile
                End If

                If Directory.Exists(GetPath(sFile)) Then
                    If sEcuLogText.Length > 0 Then
                        MakeBackup(sFile)
                        nFileNo = FreeFile()
                        If bTextAppend Then
                            FileOpen(nFileNo, sFile, OpenMode.Append)
                        Else
                            FileOpen(nFileNo, sFile, OpenMode.Output)
                        End If
                        PrintLine(nFileNo, sEcuLogText.ToString())
                        FileClose(nFileNo)
                    End If
                    muSaveLogFile = 0
                Else
                    muResultText = "Error: File cannot be saved. Path does not exist"
                End If
            Else
                muResultText = "Error: " & nFunct.GetErrorMsg
                muSaveLogFile = -1
            End If
        Catch ioex As IO.IOException
            NORROLIXMsgBox("File " & sFunctionText & " cannot be saved." & vbCrLf &
                                     "Make sure that this file is not used by another application.", MsgBoxStyle.Exclamation, "FenneVik", -1)

        Catch ex As Exception
            NORROLIXMsgBox(ex.ToString, MsgBoxStyle.Exclamation, "FenneVik", -1)
        End Try

    End Function
    ''' <summary>
    ''' Counts one test case, which passes only when the value is exactly 1; every other value, such
    ''' as 0 or 2, counts as failed. The result text carries the test number padded to three
    ''' characters. A failure's log line also gives the line number and file. In the editor, the
    ''' case is added to the test-case grid.
    ''' </summary>
    Public Function muTestCase(ByVal fTest As Double) As Double

        If Not nFunct.IsError Then
            lTestCounter = lTestCounter + 1
            If fTest = 1 Then
                muResultText = "Result: Ok"
                muTestCase = 1
            Else
                muResultText = "Result: Fail"
                lFailCounter = lFailCounter + 1
                muTestCase = 0
            End If
            muResultText = "Test No." & Right(SPACE3 & lTestCounter, 3) & " - " & muResultText
            If fTest <> 1 Then
                sLogText = muResultText & " at line " & Right(SPACE3 & (lTestLine + 1), 3) &
                   " in file """ & sFileDlg(eFileName.EcuTestFile).sPath & sFileDlg(eFileName.EcuTestFile).sFileName & """."
            Else
                sLogText = muResultText
            End If

            If lSciHandle > 0 Then
                gfrmEcuTest.AddTestCase(sFileDlg(eFileName.EcuTestFile).sPath, sFileDlg(eFileName.EcuTestFile).sFileName, sCurrentTest, lTestCounter, lTestLine + 1, fTest)
            End If

        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muTestCase = -1
        End If

    End Function

    ''' <summary>
    ''' Sets both stop conditions; a value of exactly 1 turns a condition on, and anything else
    ''' turns it off. The message lists the active conditions; with both on it reads Stopping on
    ''' Test Failure and Syntax Error.
    ''' </summary>
    Public Function muSetTestStop(ByVal fStopOnTestError As Double, ByVal fStopOnSyntaxError As Double) As Double

        If Not nFunct.IsError Then
            'Set stop condtions
            muResultText = ""
            If fStopOnTestError = 1 Then
                bStopOnTestCaseError = True
                muResultText = "Stopping on Test Failure"
            Else
                bStopOnTestCaseError = False
            End If
            If fStopOnSyntaxError = 1 Then
                bStopOnSyntaxError = True
                If muResultText = "" Then
                    muResultText = "Stopping on Syntax Error"
                Else
                    muResultText = muResultText & " and Syntax Error"
                End If
            Else
                bStopOnSyntaxError = False
            End If
            If muResultText = "" Then
                muResultText = "No stop."
            Else
                muResultText = muResultText & "."
            End If
            muSetTestStop = 1
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muSetTestStop = -1
        End If

    End Function

    ''' <summary>
    ''' Requests a pause after the current line. Negative times become 0 and seconds become
    ''' milliseconds (0.25 gives 250), and bLineIsWait tells RunTest to use that value as the next
    ''' timer interval.
    ''' </summary>
    Public Function muWait(ByVal fTime As Double) As Double

        If Not nFunct.IsError Then
            If fTime < 0 Then
                fTime = 0
            End If
            bLineIsWait = True
            ' Assigning to an Integer rounds the value, so fractions of a millisecond are lost.
            lEcuTestWaitTime = fTime * 1000
            muWait = 0
            muResultText = "Waiting " & fTime & " s."
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muWait = -1
        End If

    End Function

    ''' <summary>
    ''' Loads a parameter file into the control unit. The path is unquoted, resolved against
    ''' sTestBasePath when relative, and split into the ParFile entry of sFileDlg with a trailing
    ''' backslash on the directory. The file must exist and a software version must be initialised.
    ''' LoadParamsInBackground then loads the file, with bInCommandMode set around the call in the
    ''' editor.
    ''' </summary>
    Public Function muLoadNorrolixFile(ByVal sFunctionText As String) As Double

        If Not nFunct.IsError Then
            If bVersionInit Then
                sFunctionText = ReduceQuotes(sFunctionText)
                If IsRelativePath(sFunctionText) Then
                    sFunctionText = sTestBasePath & sFunctionText
                End If

                sFileDlg(eFileName.ParFile).sPath = GetPath(sFunctionText)
                If Right(sFileDlg(eFileName.ParFile).sPath, 1) <> "\" Then
                    sFileDlg(eFileName.ParFile).sPath = sFileDlg(eFileName.ParFile).sPath & "\"
                End If
                sFileDlg(eFileName.ParFile).sFileName = GetFilename(sFunctionText)

                If System.IO.File.Exists(sFileDlg(eFileName.ParFile).sPath & sFileDlg(eFileName.ParFile).sFileName) Then
                    If lSciHandle > 0 Then
                        bInCommandMode = True
                    End If
                    If LoadParamsInBackground(eSendCommands.eSendCommandsChangeselection, False) Then
                        muResultText = "Parameter file loaded: " & sFileDlg(eFileName.ParFile).sPath & sFileDlg(eFileName.ParFile).sFileName
                        muLoadNorrolixFile = 0
                    Else
                        muResultText = "Error: File """ & sFileDlg(eFileName.ParFile).sPath & sFileDlg(eFileName.ParFile).sFileName & """ does not exist."
                        muLoadNorrolixFile = -1
                    End If
                    If lSciHandle > 0 Then
                        bInCommandMode = False
                    End If
                Else
                    muResultText = "Error: File """ & sFileDlg(eFileName.ParFile).sPath & sFileDlg(eFileName.ParFile).sFileName & """ does not exist."
                    muLoadNorrolixFile = -1
                End If
            Else
                muResultText = "Error: No software version available."
                muLoadNorrolixFile = -1
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muLoadNorrolixFile = -1
        End If

    End Function

    ''' <summary>
    ''' Saves all parameters to a file. The hzc format is chosen when .hzc appears anywhere in the
    ''' lowercased path, so set.HZC qualifies. Requires an initialised software version.
    ''' </summary>
    Public Function muSaveNorrolixFile(ByVal sFunctionText As String) As Double

        Dim bResult As Boolean

        If Not nFunct.IsError Then
            If bVersionInit Then
                sFunctionText = ReduceQuotes(sFunctionText)
                If IsRelativePath(sFunctionText) Then
                    sFunctionText = sTestBasePath & sFunctionText
                End If

                bResult = SaveParamsInFile(sFunctionText, IIf(InStr(LCase(sFunctionText), ".hzc") <> 0, True, False),
                         eSaveModes.eSaveAll, True)
                If bResult Then
                    muResultText = "Parameter file saved: " & sFunctionText
                    muSaveNorrolixFile = 0
                Else
                    muResultText = "Error: Parameter file not saved."
                    muSaveNorrolixFile = -1
                End If
            Else
                muResultText = "Error: No software version available."
                muSaveNorrolixFile = -1
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muSaveNorrolixFile = -1
        End If

    End Function

    ''' <summary>
    ''' Clears the control unit's errors; requires an online connection and an initialised version.
    ''' </summary>
    Public Function muClearError() As Double

        If Not nFunct.IsError Then
            If bOnline And bVersionInit Then
                CommClearError()
                muResultText = "Errors cleared."
                muClearError = 0
            Else
                muResultText = "Error: Communication is offline."
                muClearError = -1
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muClearError = -1
        End If

    End Function

    ''' <summary>
    ''' Sets up CAN for the CM functions. InitCAN runs only while cCanClientEcuTest is 255, the
    ''' value for which the other CM functions report that CAN is not initialised. The connection is
    ''' enabled when bEcuTestCan is set. Unless the parser is in error, the text reports CAN as
    ''' initialised.
    ''' </summary>
    Public Function muInitCanCM(fBaudrate As Double, fMyNodeNo As Double, fDeviceNodeNo As Double,
                                fDeviceType As Double, fPCAN_ID As Double) As Double

        If Not nFunct.IsError Then
            If cCanClientEcuTest = 255 Then
                Call InitCAN(True, fBaudrate, fPCAN_ID, True)
            End If
            If bEcuTestCan Then
                EnableCanConnectionEcuTest(fMyNodeNo, fDeviceType, fDeviceNodeNo)
            End If
            muResultText = "CAN initialized."
            muInitCanCM = 0
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muInitCanCM = -1
        End If

    End Function

    ''' <summary>
    ''' Writes a parameter over CAN and reports the value read back. The request carries the
    ''' parameter number in bytes 0 and 1 and the value in bytes 2 and 3, with byte 4 set to 1 where
    ''' the read request sends 0. The reply status is in byte 4: 0 is success, 3 and 6 give the
    ''' write-protection and unknown-parameter messages, and other values are shown as a return
    ''' code.
    ''' </summary>
    Public Function muSetParamValueCanCM(fParamNo As Double, fParValue As Double) As Double
        Dim wError As Integer
        Dim wValue As Integer
        If Not nFunct.IsError Then
            If Not cCanClientEcuTest = 255 Then
                With sMsgCMTx
                    .cData(0) = CByte(GetHigh(fParamNo))
                    .cData(1) = CByte(GetLow(fParamNo))
                    .cData(2) = GetHigh(fParValue) And &HFFS
                    .cData(3) = GetLow(fParValue) And &HFFS
                    .cData(4) = 1
                    .cDataLength = 5
                End With

                If CAN_EcuTestSendandResponse(83) Then
                    wError = sMsgCMRx.cData(4)
                    Select Case wError
                        Case 0
                            ' The 16-bit reply is read unsigned and made negative only when a
                            ' negative value was sent. Worked example: bytes &HFF and &HFE give
                            ' 65534, and with a negative request that becomes 65534 - 65536 = -2.
                            wValue = CInt(sMsgCMRx.cData(2) * &H100 + sMsgCMRx.cData(3))
                            If fParValue < 0 And wValue > 32767 Then
                                fParValue = wValue - &H10000
                            Else
                                fParValue = wValue
                            End If
                            muResultText = "Parameter " & fParamNo & " set to " & fParValue & "."
                        Case 3
                            muResultText = "Error: Parameter is write protected."
                        Case 6
                            muResultText = "Error: Parameter does not exist."
                        Case Else
                            muResultText = "Error: Return code = " & sMsgCMRx.cData(4)
                    End Select
                Else
                    muResultText = "Error: No Respones from CAN."
                End If

                muSetParamValueCanCM = 0

            Else
                muResultText = "Error: CAN is not initialized."
                muSetParamValueCanCM = 1
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muSetParamValueCanCM = -1
        End If

    End Function

    ''' <summary>
    ''' Reads a parameter over CAN. The request has the same layout as the write, with bytes 2 to 4
    ''' set to 0. On status 0 the result is byte 2 times &amp;H100 plus byte 3, with no sign
    ''' handling.
    ''' </summary>
    Public Function muGetParamValueCanCM(fParamNo As Double) As Double
        Dim wError As Integer

        If Not nFunct.IsError Then
            muGetParamValueCanCM = 0
            If Not cCanClientEcuTest = 255 Then
                With sMsgCMTx
                    .cData(0) = CByte(GetHigh(fParamNo))
                    .cData(1) = CByte(GetLow(fParamNo))
                    .cData(2) = 0
                    .cData(3) = 0
                    .cData(4) = 0
                    .cDataLength = 5
                End With

                If CAN_EcuTestSendandResponse(83) Then
                    wError = sMsgCMRx.cData(4)
                    Select Case wError
                        Case 0
                            muGetParamValueCanCM = sMsgCMRx.cData(2) * &H100 + sMsgCMRx.cData(3)
                            muResultText = ""
                        Case 3
                            muResultText = "Error: Parameter is write protected."
                        Case 6
                            muResultText = "Error: Parameter does not exist."
                        Case Else
                            muResultText = "Error: Return code = " & sMsgCMRx.cData(4)
                    End Select
                Else
                    muResultText = "Error: No Respones from CAN."
                End If

            Else
                muResultText = "Error: CAN is not initialized."
                muGetParamValueCanCM = 1
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muGetParamValueCanCM = -1
        End If

    End Function

    ''' <summary>
    ''' Sends a one-byte request number over CAN and returns the status byte of the reply, where 0
    ''' means executed. -2 means CAN is not initialised, -3 means no reply, and -1 means a parser
    ''' error.
    ''' </summary>
    Public Function muSendRequestCanCM(fRequestNo As Double) As Double

        If Not nFunct.IsError Then
            muSendRequestCanCM = 0
            If Not cCanClientEcuTest = 255 Then
                With sMsgCMTx
                    .cData(0) = CByte(GetLow(fRequestNo))
                    .cDataLength = 1
                End With

                If CAN_EcuTestSendandResponse(84) Then
                    muSendRequestCanCM = sMsgCMRx.cData(0)
                    Select Case sMsgCMRx.cData(0)
                        Case 0
                            muResultText = ""
                        Case 1
                            muResultText = "Error: Request could not be executed."
                        Case Else
                            muResultText = "Error: Return code = " & sMsgCMRx.cData(0)
                    End Select
                Else
                    muResultText = "Error: No Respones from CAN."
                    muSendRequestCanCM = -3
                End If
            Else
                muResultText = "Error: CAN is not initialized."
                muSendRequestCanCM = -2
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muSendRequestCanCM = -1
        End If

    End Function

    ''' <summary>
    ''' Sets the log file, resolved against sTestBasePath when relative. When its directory does not
    ''' exist, sLogFile is cleared, and EndTest and AbortTest then write no file.
    ''' </summary>
    Public Function muSetLogFile(ByVal sFunctionText As String) As Double

        If Not nFunct.IsError Then
            sLogFile = ReduceQuotes(sFunctionText)
            If IsRelativePath(sLogFile) Then
                sLogFile = sTestBasePath & sLogFile
            End If
            If Directory.Exists(GetPath(sLogFile)) Then
                muResultText = "Logfile set to: " & sLogFile
            Else
                muResultText = "Error: logfile path does not exist"
                sLogFile = ""
            End If
            muSetLogFile = 0
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muSetLogFile = -1
        End If

    End Function

    ''' <summary>
    ''' Downloads a file to the governor. It needs an online connection, an initialised version and
    ''' an existing file. The file is stored in the HZO entry of sFileDlg before ProgrammToGovernor
    ''' runs with bAutoDownload set, and sWaiting.wReturnValue decides success afterwards, with 0
    ''' meaning done.
    ''' </summary>
    Public Function muProgramToGovernor(ByVal sFunctionText As String) As Double

        If Not nFunct.IsError Then
            If bOnline And bVersionInit Then
                sFunctionText = ReduceQuotes(sFunctionText)
                If IsRelativePath(sFunctionText) Then
                    sFunctionText = sTestBasePath & sFunctionText
                End If

                If System.IO.File.Exists(sFunctionText) Then
                    sFileDlg(eFileName.HZO).sPath = GetPath(sFunctionText)
                    sFileDlg(eFileName.HZO).sFileName = GetFilename(sFunctionText)
                    If lSciHandle > 0 Then
                        bInCommandMode = True
                    End If
                    bAutoDownload = True
                    ProgrammToGovernor(0)
                    If lSciHandle > 0 Then
                        bInCommandMode = False
                    End If
                    If sWaiting.wReturnValue = 0 Then
                        muResultText = "Download successful."
                    Else
                        muResultText = "Error: Return Code = " & sWaiting.wReturnValue
                        muProgramToGovernor = sWaiting.wReturnValue
                    End If
                Else
                    muResultText = "Error: File """ & sFunctionText & """does not exist."
                    muProgramToGovernor = -1
                End If
            Else
                muResultText = "Error: Communication is offline."
                muProgramToGovernor = -1
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muProgramToGovernor = -1
        End If

    End Function

    ''' <summary>
    ''' Returns 0 while a time-graph picture is being recorded or saved, and 1 otherwise, so a
    ''' script can loop with Wait until MakePictureGraphT has finished.
    ''' </summary>
    Public Function muIsPictureGraphTReady() As Double

        If bEcuTestRecordGraphT Or bEcuTestSaveRecordGraphT Then
            muIsPictureGraphTReady = 0
        Else
            muIsPictureGraphTReady = 1
        End If

    End Function

    ''' <summary>
    ''' Turns an argument into text. Quoted text loses its quotes; anything else is taken as the
    ''' name of a string define, which gives an empty string when no such define exists.
    ''' </summary>
    Private Function EvaluateString(ByVal sText As String) As String

        sText = Trim(sText)
        If InStr(sText, QUOTES) <> 0 Then
            EvaluateString = ReduceQuotes(sText)
        Else
            EvaluateString = ReplaceStringDefine(sText)
        End If

    End Function

    ''' <summary>
    ''' Works like EvaluateString, but relative results are prefixed with sTestBasePath.
    ''' </summary>
    Private Function EvaluateFilename(ByVal sText As String) As String
        Dim sFile As String
        sFile = EvaluateString(sText)
        If IsRelativePath(sFile) Then
            sFile = sTestBasePath & sFile
        End If
        EvaluateFilename = sFile
    End Function

    ''' <summary>
    ''' Formats Print arguments. The text between the first two QUOTES is a printf-style format, and
    ''' the KOMMA-separated items after the closing quote are its arguments for VSPrintF. Worked
    ''' example: for "v=%d", n the text after the second quote splits into an empty piece and n, so
    ''' one argument is evaluated. Without quotes, the whole text is evaluated as a number or a
    ''' string define; a format with nothing after it is returned without its quotes.
    ''' </summary>
    Private Function PrintParser(ByVal sText As String) As String

        Dim wIndex As Integer
        Dim VSplit As Object
        Dim v As Object
        Dim wOpenBrace As Integer
        Dim wCloseBrace As Integer
        Dim s As String
        Dim sArguments() As Object = Nothing

        If sText = "" Then Return sText
        wOpenBrace = InStr(1, sText, QUOTES)
        wCloseBrace = InStr(wOpenBrace + 1, sText, QUOTES)

        If wCloseBrace > wOpenBrace Then
            If wCloseBrace < Len(sText) Then
                'Extract extra paramaters and evaluate them
                s = Trim(Right(sText, Len(sText) - wCloseBrace))
                ' Only the text after the format is split, so commas inside the format do not
                ' create arguments. The piece before the first comma is skipped by reading from
                ' index wIndex + 1.
                If InStr(s, KOMMA) Then
                    'There are extra parameters
                    VSplit = Split(s, KOMMA)
                    ReDim sArguments(UBound(VSplit) - 1)
                    For wIndex = 0 To UBound(sArguments)
                        v = Trim(VSplit(wIndex + 1))
                        ' Unquoted arguments are evaluated. When evaluation reports anything,
                        ' including an error, the raw text is looked up as a string define
                        ' instead.
                        If (InStr(1, v, QUOTES)) = 0 Then
                            s = EvaluateExpression(v)
                            'Check if this is a defined text
                            If s = "" Then
                                ' A plain numeric result: v now holds the evaluated value.
                                sArguments(wIndex) = v
                            Else
                                v = Trim(VSplit(wIndex + 1))
                                sArguments(wIndex) = ReplaceStringDefine(CStr(v))
                            End If
                        Else
                            sArguments(wIndex) = ReduceQuotes(CStr(v))
                        End If
                    Next
                End If
                s = VSPrintF(MidString(sText, wOpenBrace, wCloseBrace - wOpenBrace - 1), sArguments)
                sText = s
            Else
                sText = ReduceQuotes(sText)
            End If
        Else
            'Check if this is a defined text
            v = sText
            ' Unquoted text without a format: a number is printed as its value, an error is
            ' returned as the error text, and any other report makes the text be looked up as a
            ' string define.
            s = EvaluateExpression(v)
            If s = "" Then
                sText = v
            Else
                If LeftString(s, Len("Error:")) = "Error:" Then
                    sText = s
                Else
                    sText = ReplaceStringDefine(sText)
                End If
            End If
        End If
        Return sText

    End Function

    ''' <summary>
    ''' Bitwise AND of the two values after each is rounded to a Long with CLng; for example, 6 and
    ''' 3 give 2. CLng rounds halves to even, so 2.5 becomes 2.
    ''' </summary>
    Public Function muBinaryAnd(ByVal fExpr1 As Double, ByVal fExpr2 As Double) As Double
        If Not nFunct.IsError Then
            muResultText = ""
            muBinaryAnd = CLng(fExpr1) And CLng(fExpr2)
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muBinaryAnd = 0
        End If
    End Function

    ''' <summary>
    ''' Bitwise OR with the same rounding; for example, 4 and 1 give 5.
    ''' </summary>
    Public Function muBinaryOr(ByVal fExpr1 As Double, ByVal fExpr2 As Double) As Double
        If Not nFunct.IsError Then
            muResultText = ""
            muBinaryOr = CLng(fExpr1) Or CLng(fExpr2)
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muBinaryOr = 0
        End If
    End Function
    ''' <summary>
    ''' Passes a configuration file to the datalogger form's LoadToConfFromFile and turns its result
    ''' codes 0 to 4 into messages, where 0 means loaded. The path is unquoted and resolved against
    ''' sTestBasePath, an initialised software version is required, and bInCommandMode is set around
    ''' the call in the editor.
    ''' </summary>
    Public Function muLoadDataloggerConf(ByVal sFunctionText As String) As Double

        Dim lresult As Integer

        muResultText = ""
        If Not nFunct.IsError Then
            If bVersionInit Then
                sFunctionText = ReduceQuotes(sFunctionText)
                If IsRelativePath(sFunctionText) Then
                    sFunctionText = sTestBasePath & sFunctionText
                End If

                If lSciHandle > 0 Then
                    bInCommandMode = True
                End If

                lresult = My.Forms.frmDataLogger.LoadToConfFromFile(sFunctionText)
                Select Case lresult
                    Case 0
                        muResultText = "Datalogger Configuration file loaded: " & sFunctionText
                        muLoadDataloggerConf = 0
                    Case 1
                        muResultText = "Unknown error: " & sFunctionText
                        muLoadDataloggerConf = -1
                    Case 2
                        muResultText = "Error: File """ & sFunctionText & """ does not exist."
                        muLoadDataloggerConf = -1
                    Case 3
                        muResultText = "Error: File """ & sFunctionText & """ file not found."
                        muLoadDataloggerConf = -1
                    Case 4
                        muResultText = "Error: Datalogger Configuration file not loaded: " & sFunctionText
                        muLoadDataloggerConf = -1
                End Select
                If lSciHandle > 0 Then
                    bInCommandMode = False
                End If
            Else
                muResultText = "Error: No software version available."
                muLoadDataloggerConf = -1
            End If
        Else
            muResultText = "Error: " & nFunct.GetErrorMsg
            muLoadDataloggerConf = -1
        End If

    End Function

    ''' <summary>
    ''' The DB functions round the series number with CInt, pass it to the open DB viewer form and
    ''' return its value.
    ''' </summary>
    Public Function muDB_GetSeriesValue(ByVal fSeriesNo As Double) As Double
        Return gfrmDBViewer.GetSeriesValue(CInt(fSeriesNo))
    End Function

    Public Function muDB_GetSeriesPreviousValue(ByVal fSeriesNo As Double) As Double
        Return gfrmDBViewer.GetSeriesPreviousValue(CInt(fSeriesNo))
    End Function

    ''' <summary>
    ''' The point count is rounded with CInt as well, while the filter's fTau below is passed
    ''' unrounded.
    ''' </summary>
    Public Function muDB_GetSeriesMovingAverageValue(ByVal fSeriesNo As Double, ByVal fPointNo As Double) As Double
        Return gfrmDBViewer.GetSeriesMovingAverageValue(CInt(fSeriesNo), CInt(fPointNo))
    End Function

    Public Function muDB_GetSeriesFilterValue(ByVal fSeriesNo As Double, ByVal fTau As Double) As Double
        Return gfrmDBViewer.GetSeriesFilterValue(CInt(fSeriesNo), fTau)
    End Function

    ''' <summary>
    ''' Returns its argument plus one; for example, 2 gives 3.
    ''' </summary>
    Public Function mu_TestFormula(ByVal fSeriesNo As Double) As Double
        Return fSeriesNo + 1
    End Function

    ''' <summary>
    ''' Returns NaN, which compares unequal to every value, itself included.
    ''' </summary>
    Public Function mu_NaN() As Double
        Return Double.NaN
    End Function


End Module
