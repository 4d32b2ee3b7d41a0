''' <summary>
''' Converts strings to and from bytes with a code page picked by an optional index, and restores
''' German umlauts garbled by reading UTF-8 as single-byte text. The default index -1 uses
''' ISO-8859-1, which maps bytes 0–255 one-to-one to character codes, the same mapping that
''' ByteToChar and CharToByte use.
''' </summary>
Public Class Utility
    ''' <summary>
    ''' Index 2 picks Cyrillic 1251, 4 picks Chinese 936, and any other value except -1 picks
    ''' Western 1252.
    ''' </summary>
    Public Shared Function StringToBytes(ByVal str As String, Optional ByVal iLngIndex As Int16 = -1) As Byte()
        If iLngIndex <> -1 Then
            If iLngIndex = 2 Then
                Return System.Text.Encoding.GetEncoding(1251).GetBytes(str)
            ElseIf iLngIndex = 4 Then
                Return System.Text.Encoding.GetEncoding(936).GetBytes(str)
            Else
                Return System.Text.Encoding.GetEncoding(1252).GetBytes(str)
            End If
        Else
            Return System.Text.Encoding.GetEncoding(28591).GetBytes(str)
        End If
    End Function

    Public Shared Function BytesToString(ByVal bBytes() As Byte, Optional ByVal iLngIndex As Int16 = -1) As String
        If iLngIndex <> -1 Then
            If iLngIndex = 2 Then
                Return System.Text.Encoding.GetEncoding(1251).GetString(bBytes)
            ElseIf iLngIndex = 4 Then
                Return System.Text.Encoding.GetEncoding(936).GetString(bBytes)
            Else
                Return System.Text.Encoding.GetEncoding(1252).GetString(bBytes)
            End If
        Else
            Return System.Text.Encoding.GetEncoding(28591).GetString(bBytes)
        End If
    End Function
    ''' <summary>
    ''' Always decodes as ISO-8859-1, with no index to choose another code page.
    ''' </summary>
    Public Shared Function BytesToString(ByVal bBytes() As Byte, ByVal lOffset As Integer, ByVal lLength As Integer) As String
        Return System.Text.Encoding.GetEncoding(28591).GetString(bBytes, lOffset, lLength)
    End Function

    Public Shared Function ByteToChar(ByVal b As Byte) As Char
        Return ChrW(b)
    End Function

    ''' <summary>
    ''' Characters above 255, such as "€" (8364), make CByte throw an OverflowException.
    ''' </summary>
    Public Shared Function CharToByte(ByVal c As Char) As Byte
        Return CByte(AscW(c))
    End Function

    'Für die Anzeige deutscher Umlaute bei Verwendung der Extended ASCII Codierung
    Public Shared Function UTF8ToASCII(str As String) As String
        ' UTF-8 "ü" is bytes C3 BC, which read one byte per character give "Ã¼"; the Ü and Ä
        ' patterns rely on code page 1252 showing bytes 9C and 84 as "œ" and "„".
        str = Replace(str, "Ã¼", "ü")
        str = Replace(str, "Ãœ", "Ü")
        str = Replace(str, "Ã¤", "ä")
        str = Replace(str, "Ã„", "Ä")
        str = Replace(str, "Ã¶", "ö")
        str = Replace(str, "Ã–", "Ö")
        Return str
    End Function
End Class
