''' <summary>
''' Accumulates text in a string buffer whose length is tracked separately in StrLen, with append,
''' prepend, clamped slicing, character lookup and case conversion. All reads are bounded by StrLen,
''' so every mutator must update it alongside Buffer.
''' </summary>
Friend Class StringClass
    Public Property value() As String
        Get
            value = AS_module.LeftString(Buffer, StrLen)
        End Get
        Set(value As String)
            ' Both fields are cleared first, so assignment replaces the text instead of extending
            ' it.
            Buffer = ""
            StrLen = 0
            Append(value)
        End Set
    End Property
    Public ReadOnly Property Length() As Integer
        Get
            Length = StrLen
        End Get
    End Property
    Private StrLen As Integer
    Private Buffer As String
    Public BufferSize As Integer

    Public Sub Append(ByRef s As String)
        Try
            Buffer = Buffer.Insert(Buffer.Length, s)
            ' Reached only if Insert succeeds, so a failed append leaves StrLen unchanged.
            StrLen = StrLen + Len(s)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub AppendLine(ByRef s As String)
        Append(s)
        Append(vbCrLf)
    End Sub

    Public Sub Prepend(ByRef s As String)
        Buffer = Buffer.Insert(0, s)
        StrLen = StrLen + Len(s)
    End Sub

    Public Function FromLeft(ByRef Length As Integer) As String
        ' Requests longer than the text are clamped: Length 8 on 5 characters returns all 5.
        If StrLen > Length Then
            FromLeft = AS_module.LeftString(Buffer, Length)
        Else
            FromLeft = AS_module.LeftString(Buffer, StrLen)
        End If
    End Function

    Public Function FromRight(ByRef Length As Integer) As String
        If Length > StrLen Then
            FromRight = AS_module.MidString(Buffer, 0, StrLen)
        Else
            ' With 10 characters and Length 3, the slice starts at 7.
            FromRight = AS_module.MidString(Buffer, StrLen - Length, Length)
        End If
    End Function

    Public Function CharacterAt(ByRef Pos As Integer) As String
        CharacterAt = ""
        ' Only positions 1 through StrLen are read; anything else returns the empty string.
        If Pos < StrLen + 1 And Pos > 0 Then CharacterAt = AS_module.MidString(Buffer, Pos, 1)
    End Function

    Public Sub UpperCase()
        Buffer = StrConv(Buffer, VbStrConv.Uppercase, 1033)
    End Sub

    Public Sub LowerCase()
        Buffer = StrConv(Buffer, VbStrConv.Lowercase, 1033)
    End Sub

    Private Sub Initialize_Class()
        BufferSize = 10000
        StrLen = 0
    End Sub

    Public Sub New()
        Buffer = ""
        Initialize_Class()
    End Sub

End Class
