''' <summary>
''' The PLC description of the control unit (sCommonPLC) and of PLC code read from files: the
''' program's form of PLC.Global.CommonInfo, which the PLC editor (003) works on.
''' </summary>
Partial Module Params

    ''' <summary>The unit's PLC limits and common parameter numbers (frmPLC_Editor, frmMain).</summary>
    Public sCommonPLC As New PLCData

    Public Class PLCData
        Inherits PLC.Global.CommonInfo

        ''' <summary>Timer constants are held in 10 ms steps by the unit; the editor shows seconds.</summary>
        Private Const kTimerStepsPerSecond As Double = 100

        ''' <summary>The current configuration as the PP file keeps it: the seven counts in InfoStruct order.</summary>
        Public Overrides Function PrepareConfForPPFile() As Single()
            With CurrConfig
                Return New Single() { .iNoOfParameters, .iNoOfVariables, .iNoOfBinary, .iNoOfTimers, .iNoOfGovernors, .iCodeSize, .iStackSize}
            End With
        End Function

        Public Overrides Sub LoadConfFromPPFile(ByVal conf() As Single)
            If conf Is Nothing OrElse conf.Length < 7 Then Exit Sub
            CurrConfig.iNoOfParameters = CInt(conf(0))
            CurrConfig.iNoOfVariables = CInt(conf(1))
            CurrConfig.iNoOfBinary = CInt(conf(2))
            CurrConfig.iNoOfTimers = CInt(conf(3))
            CurrConfig.iNoOfGovernors = CInt(conf(4))
            CurrConfig.iCodeSize = CInt(conf(5))
            CurrConfig.iStackSize = CInt(conf(6))
        End Sub

        ''' <summary>A new, empty PLC code holder with the same limits and common parameters.</summary>
        Public Overrides Function CreateInstance() As PLC.Global.CommonInfo
            Dim oNew As New PLCData
            oNew.MaxConfig = Me.MaxConfig
            oNew.commonParamsNumber = CType(Me.commonParamsNumber.Clone, Integer())
            oNew.minSupportedVersion = Me.minSupportedVersion
            Return oNew
        End Function

        ''' <summary>A copy with its own code, parameter list and common parameter numbers.</summary>
        Public Overrides Function Clone() As Object
            Dim oCopy As PLCData = CType(Me.MemberwiseClone(), PLCData)
            If oPLCCode IsNot Nothing Then oCopy.oPLCCode = CType(oPLCCode.Clone, Integer())
            If ParameterNumbers IsNot Nothing Then oCopy.ParameterNumbers = New List(Of Integer)(ParameterNumbers)
            If commonParamsNumber IsNot Nothing Then oCopy.commonParamsNumber = CType(commonParamsNumber.Clone, Integer())
            Return oCopy
        End Function

        Public Overrides Function GetTimeFactor() As Double
            Return kTimerStepsPerSecond
        End Function

        ''' <summary>
        ''' A PLC code string as PrepareDataForSaveInFile writes it: hex throughout, ten 4-digit
        ''' header words, then one 4-digit word per parameter (header word 1, MaxConfig
        ''' iNoOfParameters) and two digits per code byte (header word 8, CurrConfig iCodeSize);
        ''' the string must have exactly that length.
        ''' </summary>
        Public Overrides Function VerifyChecksum(ByVal plcCodeString As String) As Boolean
            Dim sCode As String = (plcCodeString & "").Replace(vbCr, "").Replace(vbLf, "").Trim
            If sCode.Length < 40 Then Return False
            For Each c As Char In sCode
                If Not Uri.IsHexDigit(c) Then Return False
            Next
            Dim lParameters As Integer = Convert.ToInt32(sCode.Substring(4, 4), 16)
            Dim lCodeSize As Integer = Convert.ToInt32(sCode.Substring(32, 4), 16)
            Return sCode.Length = 40 + 4 * lParameters + 2 * lCodeSize
        End Function
    End Class

    Partial Public Class PLCParameter

        ''' <summary>
        ''' Constants of the PLC code are 16-bit words: a parameter whose raw range does not fit
        ''' in one (fIntMax above 32767) keeps its constants halved.
        ''' </summary>
        Public ReadOnly Property IsConstValueBeDivided As Boolean Implements PLC.Models.IPlcParameter.IsConstValueBeDivided
            Get
                Return oCommonParameter.fIntMax > Short.MaxValue
            End Get
        End Property
    End Class

End Module
