Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Namespace muParser
    ''' <summary>
    ''' The managed side of the muParser math parser: one native parser (muParser's C API in
    ''' muparser.dll, on Linux libmuparser.so.2 through the dllmap in app.config) with the
    ''' functions, operators, variables and constants cMathParser defines on it.
    ''' Errors are not thrown: after SetExpr/Eval IsError tells whether the last call failed, and
    ''' GetErrorMsg/GetErrorToken tell why.
    ''' Every delegate handed to the native parser is kept in m_funBuf, and every variable in
    ''' m_varBuf, for as long as the parser lives, so the collector frees none of them.
    ''' </summary>
    Public Class Parser

        ''' <summary>
        ''' The member value is passed unchanged to mupCreate as the nBaseType integer, so 0 and 1
        ''' must stay the numbers the native library expects. Whichever type is chosen, Eval and
        ''' every callback here still exchange Double values.
        ''' </summary>
        Public Enum EBaseType
            tpDOUBLE = 0
            tpINT = 1
        End Enum

        ''' <summary>
        ''' Passed to mupDefineOprt as nOprtAsct through an implicit conversion to Integer, so the
        ''' native side receives 0 or 1; DefineOprt defaults to oaLEFT.
        ''' </summary>
        Public Enum EOprtAsct
            oaLEFT = 0
            oaRIGHT = 1
        End Enum

        ' The function types the program passes in.
        Public Delegate Function Fun0Delegate() As Double
        ''' <summary>
        ''' These public delegates carry no calling-convention attribute and are never handed to the
        ''' native parser directly: each DefineFun overload wraps them in a private mup delegate of
        ''' the same arity.
        ''' </summary>
        Public Delegate Function Fun1Delegate(ByVal fArg1 As Double) As Double
        Public Delegate Function Fun2Delegate(ByVal fArg1 As Double, ByVal fArg2 As Double) As Double
        Public Delegate Function Fun3Delegate(ByVal fArg1 As Double, ByVal fArg2 As Double, ByVal fArg3 As Double) As Double
        Public Delegate Function Fun4Delegate(ByVal fArg1 As Double, ByVal fArg2 As Double, ByVal fArg3 As Double, ByVal fArg4 As Double) As Double
        Public Delegate Function Fun5Delegate(ByVal fArg1 As Double, ByVal fArg2 As Double, ByVal fArg3 As Double, ByVal fArg4 As Double, ByVal fArg5 As Double) As Double
        Public Delegate Function StrFun1Delegate(ByVal sArg As String) As Double

        ' The function types the native parser calls (muFun0_t .. muFun5_t, muStrFun1_t).
        <UnmanagedFunctionPointer(CallingConvention.Cdecl)> Private Delegate Function mupFun0() As Double
        ''' <summary>
        ''' The Cdecl attribute makes the function pointer built from these delegates follow the
        ''' same convention as the DllImport declarations. Only instances of these private types
        ''' reach native code and m_funBuf.
        ''' </summary>
        <UnmanagedFunctionPointer(CallingConvention.Cdecl)> Private Delegate Function mupFun1(ByVal fArg1 As Double) As Double
        <UnmanagedFunctionPointer(CallingConvention.Cdecl)> Private Delegate Function mupFun2(ByVal fArg1 As Double, ByVal fArg2 As Double) As Double
        <UnmanagedFunctionPointer(CallingConvention.Cdecl)> Private Delegate Function mupFun3(ByVal fArg1 As Double, ByVal fArg2 As Double, ByVal fArg3 As Double) As Double
        <UnmanagedFunctionPointer(CallingConvention.Cdecl)> Private Delegate Function mupFun4(ByVal fArg1 As Double, ByVal fArg2 As Double, ByVal fArg3 As Double, ByVal fArg4 As Double) As Double
        <UnmanagedFunctionPointer(CallingConvention.Cdecl)> Private Delegate Function mupFun5(ByVal fArg1 As Double, ByVal fArg2 As Double, ByVal fArg3 As Double, ByVal fArg4 As Double, ByVal fArg5 As Double) As Double
        ''' <summary>
        ''' The string argument arrives as a raw pointer to an ANSI string. The string overload of
        ''' DefineFun copies it into a managed String with Marshal.PtrToStringAnsi before calling
        ''' the program's function.
        ''' </summary>
        <UnmanagedFunctionPointer(CallingConvention.Cdecl)> Private Delegate Function mupStrFun1(ByVal pArg As IntPtr) As Double

        ''' <summary>
        ''' All imports use Cdecl and the default ANSI string marshalling, matching the
        ''' Marshal.PtrToStringAnsi used on every string the native parser returns.
        ''' </summary>
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Function mupCreate(ByVal nBaseType As Integer) As IntPtr
        End Function
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupRelease(ByVal hParser As IntPtr)
        End Sub
        ''' <summary>
        ''' Declared as IntPtr rather than String so the marshaller only reads the native buffer; a
        ''' String return type would make it free memory the native parser owns.
        ''' </summary>
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Function mupGetExpr(ByVal hParser As IntPtr) As IntPtr
        End Function
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupSetExpr(ByVal hParser As IntPtr, ByVal sExpr As String)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Function mupEval(ByVal hParser As IntPtr) As Double
        End Function
        ''' <summary>
        ''' bOptimize is an Integer flag, 1 or 0, which the DefineFun overloads derive from their
        ''' Boolean bAllowOpt.
        ''' </summary>
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineFun0(ByVal hParser As IntPtr, ByVal sName As String, ByVal pFun As mupFun0, ByVal bOptimize As Integer)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineFun1(ByVal hParser As IntPtr, ByVal sName As String, ByVal pFun As mupFun1, ByVal bOptimize As Integer)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineFun2(ByVal hParser As IntPtr, ByVal sName As String, ByVal pFun As mupFun2, ByVal bOptimize As Integer)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineFun3(ByVal hParser As IntPtr, ByVal sName As String, ByVal pFun As mupFun3, ByVal bOptimize As Integer)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineFun4(ByVal hParser As IntPtr, ByVal sName As String, ByVal pFun As mupFun4, ByVal bOptimize As Integer)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineFun5(ByVal hParser As IntPtr, ByVal sName As String, ByVal pFun As mupFun5, ByVal bOptimize As Integer)
        End Sub
        ''' <summary>
        ''' This import takes no optimize parameter, which is why the string overload of DefineFun
        ''' never passes bAllowOpt on.
        ''' </summary>
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineStrFun1(ByVal hParser As IntPtr, ByVal sName As String, ByVal pFun As mupStrFun1)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineOprt(ByVal hParser As IntPtr, ByVal sName As String, ByVal pFun As mupFun2, ByVal nPrec As Integer, ByVal nOprtAsct As Integer, ByVal bOptimize As Integer)
        End Sub
        ''' <summary>
        ''' pVar is the address of the variable's memory, which the native parser holds on to rather
        ''' than copying a value. That memory must stay valid while the variable is defined, so
        ''' DefineVar keeps the owning ParserVariable referenced in m_varBuf.
        ''' </summary>
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineVar(ByVal hParser As IntPtr, ByVal sName As String, ByVal pVar As IntPtr)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineConst(ByVal hParser As IntPtr, ByVal sName As String, ByVal fVal As Double)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupDefineStrConst(ByVal hParser As IntPtr, ByVal sName As String, ByVal sVal As String)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupClearVar(ByVal hParser As IntPtr)
        End Sub
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Sub mupClearConst(ByVal hParser As IntPtr)
        End Sub
        ''' <summary>
        ''' Nonzero when the last native call on the handle failed; only CheckError reads it.
        ''' </summary>
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Function mupError(ByVal hParser As IntPtr) As Integer
        End Function
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Function mupGetErrorMsg(ByVal hParser As IntPtr) As IntPtr
        End Function
        <DllImport("muparser.dll", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Function mupGetErrorToken(ByVal hParser As IntPtr) As IntPtr
        End Function

        ''' <summary>
        ''' Handle from mupCreate that every native call takes. Finalize sets it to IntPtr.Zero
        ''' after mupRelease, so the release runs at most once.
        ''' </summary>
        Private m_hParser As IntPtr
        ''' <summary>
        ''' Holds the wrapper delegates, not the caller's. Nothing in this class removes entries, so
        ''' redefining a name or calling ClearVar leaves the earlier wrappers in the list.
        ''' </summary>
        Private m_funBuf As New List(Of [Delegate])
        ''' <summary>
        ''' Keyed by variable name. Only a DefineVar that succeeded adds to it, only ClearVar
        ''' empties it, and GetVar hands out a copy.
        ''' </summary>
        Public m_varBuf As New Dictionary(Of String, ParserVariable)

        ''' <summary>
        ''' Set by CheckError and CallGuarded and reset only by SetExpr, so a failure in any Define
        ''' call stays reported through IsError until the next SetExpr.
        ''' </summary>
        Private m_bError As Boolean
        ''' <summary>
        ''' Both start empty, so GetErrorMsg and GetErrorToken return "" before any error has been
        ''' seen.
        ''' </summary>
        Private m_sErrorMsg As String = ""
        Private m_sErrorToken As String = ""

        ''' <summary>
        ''' The enum converts to the Integer nBaseType; the returned handle is stored without a
        ''' check.
        ''' </summary>
        Public Sub New(ByVal eType As EBaseType)
            m_hParser = mupCreate(eType)
        End Sub

        ''' <summary>
        ''' Runs only when the collector finalizes the object, so the native parser lives until
        ''' then. The zero test keeps a second call from releasing the handle again.
        ''' </summary>
        Protected Overrides Sub Finalize()
            If m_hParser <> IntPtr.Zero Then
                mupRelease(m_hParser)
                m_hParser = IntPtr.Zero
            End If
            MyBase.Finalize()
        End Sub

        '----- functions and operators ---------------------------------------------------------

        Public Sub DefineFun(ByVal sName As String, ByVal fnFun As Fun0Delegate, Optional ByVal bAllowOpt As Boolean = True)
            ' The wrapper, not fnFun, becomes the native function pointer, so CallGuarded catches
            ' an exception from fnFun inside managed code. The closure captures fnFun, so keeping
            ' the wrapper alive keeps fnFun alive too.
            Dim pFun As mupFun0 = Function() CallGuarded(Function() fnFun())
            ' Added before the native call, so the delegate is referenced even if the definition
            ' then fails.
            m_funBuf.Add(pFun)
            mupDefineFun0(m_hParser, sName, pFun, If(bAllowOpt, 1, 0))
            CheckError()
        End Sub

        Public Sub DefineFun(ByVal sName As String, ByVal fnFun As Fun1Delegate, Optional ByVal bAllowOpt As Boolean = True)
            ' Same pattern as the zero-argument overload: a1 is the value the native parser passes
            ' at call time, forwarded to fnFun through the guarded inner lambda.
            Dim pFun As mupFun1 = Function(a1) CallGuarded(Function() fnFun(a1))
            m_funBuf.Add(pFun)
            mupDefineFun1(m_hParser, sName, pFun, If(bAllowOpt, 1, 0))
            CheckError()
        End Sub

        Public Sub DefineFun(ByVal sName As String, ByVal fnFun As Fun2Delegate, Optional ByVal bAllowOpt As Boolean = True)
            Dim pFun As mupFun2 = Function(a1, a2) CallGuarded(Function() fnFun(a1, a2))
            m_funBuf.Add(pFun)
            mupDefineFun2(m_hParser, sName, pFun, If(bAllowOpt, 1, 0))
            CheckError()
        End Sub

        Public Sub DefineFun(ByVal sName As String, ByVal fnFun As Fun3Delegate, Optional ByVal bAllowOpt As Boolean = True)
            Dim pFun As mupFun3 = Function(a1, a2, a3) CallGuarded(Function() fnFun(a1, a2, a3))
            m_funBuf.Add(pFun)
            mupDefineFun3(m_hParser, sName, pFun, If(bAllowOpt, 1, 0))
            CheckError()
        End Sub

        Public Sub DefineFun(ByVal sName As String, ByVal fnFun As Fun4Delegate, Optional ByVal bAllowOpt As Boolean = True)
            Dim pFun As mupFun4 = Function(a1, a2, a3, a4) CallGuarded(Function() fnFun(a1, a2, a3, a4))
            m_funBuf.Add(pFun)
            mupDefineFun4(m_hParser, sName, pFun, If(bAllowOpt, 1, 0))
            CheckError()
        End Sub

        Public Sub DefineFun(ByVal sName As String, ByVal fnFun As Fun5Delegate, Optional ByVal bAllowOpt As Boolean = True)
            Dim pFun As mupFun5 = Function(a1, a2, a3, a4, a5) CallGuarded(Function() fnFun(a1, a2, a3, a4, a5))
            m_funBuf.Add(pFun)
            mupDefineFun5(m_hParser, sName, pFun, If(bAllowOpt, 1, 0))
            CheckError()
        End Sub

        ''' <summary>
        ''' A function of one string argument, e.g. LoadNorrolixFile("name"). The native parser
        ''' always evaluates string functions when called, so bAllowOpt has no effect on them.
        ''' </summary>
        Public Sub DefineFun(ByVal sName As String, ByVal fnFun As StrFun1Delegate, Optional ByVal bAllowOpt As Boolean = True)
            ' PtrToStringAnsi copies the text before fnFun runs, so the program's function never
            ' sees the native buffer; a null pointer would give Nothing.
            Dim pFun As mupStrFun1 = Function(pArg) CallGuarded(Function() fnFun(Marshal.PtrToStringAnsi(pArg)))
            m_funBuf.Add(pFun)
            mupDefineStrFun1(m_hParser, sName, pFun)
            CheckError()
        End Sub

        Public Sub DefineOprt(ByVal sName As String, ByVal fnFun As Fun2Delegate, ByVal lPrecedence As Integer, Optional ByVal eAsct As EOprtAsct = EOprtAsct.oaLEFT, Optional ByVal bAllowOpt As Boolean = True)
            ' An operator's function is the same two-argument wrapper as a two-argument function.
            ' lPrecedence and eAsct go unchanged to mupDefineOprt, where they decide how the
            ' operator binds; for example, with oaRIGHT "a op b op c" groups as "a op (b op c)".
            Dim pFun As mupFun2 = Function(a1, a2) CallGuarded(Function() fnFun(a1, a2))
            m_funBuf.Add(pFun)
            mupDefineOprt(m_hParser, sName, pFun, lPrecedence, eAsct, If(bAllowOpt, 1, 0))
            CheckError()
        End Sub

        '----- variables and constants ---------------------------------------------------------

        ''' <summary>
        ''' The parser reads the variable's memory (ParserVariable.Pointer) at every Eval, so a
        ''' changed Value is seen without defining it again.
        ''' </summary>
        Public Sub DefineVar(ByVal sName As String, ByVal oVar As ParserVariable)
            ' The native definition comes first. CheckError's return value reflects this call
            ' alone, so the variable is recorded even if m_bError is still True from an earlier
            ' failure.
            mupDefineVar(m_hParser, sName, oVar.Pointer)
            If CheckError() = False Then
                ' Assigning through Item replaces an earlier variable of the same name, where Add
                ' would throw.
                m_varBuf.Item(sName) = oVar
            End If
        End Sub

        Public Sub ClearVar()
            ' Only variables are forgotten; the delegates in m_funBuf stay.
            mupClearVar(m_hParser)
            m_varBuf.Clear()
        End Sub

        Public Function GetVar() As Dictionary(Of String, ParserVariable)
            ' A new dictionary, so entries added to or removed from the result leave m_varBuf
            ' unchanged.
            Return New Dictionary(Of String, ParserVariable)(m_varBuf)
        End Function

        Public Sub DefineConst(ByVal sName As String, ByVal fValue As Double)
            ' The value is passed once, at definition time, unlike DefineVar's pointer, so a later
            ' change needs another DefineConst.
            mupDefineConst(m_hParser, sName, fValue)
            CheckError()
        End Sub

        Public Sub DefineStrConst(ByVal sName As String, ByVal sValue As String)
            mupDefineStrConst(m_hParser, sName, sValue)
            CheckError()
        End Sub

        Public Sub ClearConst()
            ' No CheckError follows, so a failure here would neither set IsError nor change the
            ' stored message.
            mupClearConst(m_hParser)
        End Sub

        '----- expression ----------------------------------------------------------------------

        Public Sub SetExpr(ByVal sExpr As String)
            ' Cleared before the native call, so after SetExpr IsError reflects only this
            ' expression; earlier Define failures are forgotten here as well.
            m_bError = False
            mupSetExpr(m_hParser, sExpr)
            CheckError()
        End Sub

        Public Function GetExpr() As String
            ' Returns a managed copy of the native text. There is no error check, so the error
            ' state stays as it was.
            Return Marshal.PtrToStringAnsi(mupGetExpr(m_hParser))
        End Function

        ''' <summary>
        ''' Evaluates the expression set by SetExpr. On an error IsError is True and the result is
        ''' whatever the native parser returns (0 for a syntax error). The error state is cleared
        ''' by SetExpr only, so functions called during Eval see the state SetExpr left.
        ''' </summary>
        Public Function Eval() As Double
            Dim fResult As Double

            ' Defined functions run inside this call. If one throws, CallGuarded has already set
            ' IsError and the message, and CheckError below overwrites that message only if the
            ' native parser also reports an error.
            fResult = mupEval(m_hParser)
            CheckError()
            Return fResult
        End Function

        '----- errors --------------------------------------------------------------------------

        Public Function IsError() As Boolean
            Return m_bError
        End Function

        Public Function GetErrorMsg() As String
            Return m_sErrorMsg
        End Function

        Public Function GetErrorToken() As String
            Return m_sErrorToken
        End Function

        ''' <summary>
        ''' mupError reports (and clears) the native error flag of the last call. The message and
        ''' token are kept here until the next error. Returns whether the last call failed.
        ''' </summary>
        Private Function CheckError() As Boolean
            ' The message and token are copied into managed strings at once, because the pointers
            ' belong to the native parser. The return value describes this call alone, while
            ' m_bError can stay True from earlier ones.
            If mupError(m_hParser) <> 0 Then
                m_bError = True
                m_sErrorMsg = Marshal.PtrToStringAnsi(mupGetErrorMsg(m_hParser))
                m_sErrorToken = Marshal.PtrToStringAnsi(mupGetErrorToken(m_hParser))
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Calls a program function from inside the native parser. An exception must not pass
        ''' through the native frames, so it becomes a parser error and the call returns NaN.
        ''' </summary>
        Private Function CallGuarded(ByVal fnCall As Func(Of Double)) As Double
            ' Runs on the native parser's call, between the managed wrapper and the program's
            ' function.
            Try
                Return fnCall()
            Catch ex As Exception
                ' Nothing later in Eval clears this, so one failing call marks the whole
                ' evaluation as failed. The token is blanked because an exception has no
                ' expression token, and the native parser receives NaN as the function's value.
                m_bError = True
                m_sErrorMsg = ex.Message
                m_sErrorToken = ""
                Return Double.NaN
            End Try
        End Function

    End Class
End Namespace
