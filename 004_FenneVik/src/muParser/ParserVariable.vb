' Wraps a native muParser variable. The constructor allocates it with mupCreateVar and writes an
' initial double. Value reads and writes the eight bytes at that address as double bits, and
' Pointer passes the address to native calls.
Imports System.Runtime.InteropServices

Namespace muParser
    Public Class ParserVariable
        Private m_pVar As IntPtr

        <DllImport("muparser.dll", EntryPoint:="mupCreateVar", CallingConvention:=CallingConvention.Cdecl)>
        Protected Shared Function mupCreateVar() As IntPtr
        End Function

        <DllImport("muparser.dll", EntryPoint:="mupReleaseVar", CallingConvention:=CallingConvention.Cdecl)>
        Protected Shared Function mupReleaseVar(ByVal var As IntPtr) As IntPtr
        End Function

        Public Sub New()

            m_pVar = mupCreateVar()
            ' The double is stored through its 64-bit pattern because Marshal offers no direct
            ' double write.
            Marshal.WriteInt64(m_pVar, BitConverter.DoubleToInt64Bits(0))

        End Sub

        Public Sub New(ByVal val As Double)

            m_pVar = mupCreateVar()
            Marshal.WriteInt64(m_pVar, BitConverter.DoubleToInt64Bits(val))

        End Sub


        Public Property Value() As Double

            Get

                Return BitConverter.Int64BitsToDouble(Marshal.ReadInt64(m_pVar))

            End Get

            Set(ByVal Value As Double)

                Marshal.WriteInt64(m_pVar, BitConverter.DoubleToInt64Bits(Value))

            End Set

        End Property


        Public ReadOnly Property Pointer() As IntPtr

            Get

                Return m_pVar

            End Get

        End Property

        ''' <summary>
        ''' The native variable is released only at finalization, so native code must not keep
        ''' Pointer once this object can be collected.
        ''' </summary>
        Protected Overrides Sub Finalize()
            mupReleaseVar(m_pVar)
        End Sub

    End Class
End Namespace
