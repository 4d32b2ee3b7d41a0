' Loads parameter descriptions from an SQLite file and fills placeholders in description text.
' OpenDescriptionDatabase keeps the connection in a module field, and IsDatabaseExist reports
' whether that field is set. ReplaceDescription works on any string the caller passes and does not
' touch the database.
Imports System.Data.DataTable
Imports System.Text
Imports System.Data.SQLite
Imports System.IO


Module modParamDescription

  ''' <summary>
  ''' True while the connection field is set. CloseDescriptionDatabase alone does not clear the
  ''' field, so this stays True after a plain close.
  ''' </summary>
  Public ReadOnly Property IsDatabaseExist As Boolean
    Get
      Return (Not (sDBParamDescription Is Nothing))
    End Get
  End Property

  Private sDBParamDescription As SQLiteConnection
  Private sNameTableWithDecriptions As String = "Description"


  ''' <summary>
  ''' The connection is kept only if the file exists, opens, and its description table has at least
  ''' one row. An empty table or any exception closes the connection and clears the field.
  ''' </summary>
  Public Sub OpenDescriptionDatabase()
    Dim nCount As Integer = 0

    sDBParamDescriptionFileName = sApplicationDataPathReadOnly & "\Params.sqlite"

    If File.Exists(sDBParamDescriptionFileName) Then

      ' Backslashes in the path are turned into forward slashes before the path goes into the
      ' connection string.
      sDBParamDescription = New SQLiteConnection($"Data Source = {Replace(sDBParamDescriptionFileName, "\", "/")}")
      Try
        sDBParamDescription.Open()

        Dim commandCount = New SQLiteCommand("SELECT COUNT(*) FROM " & sNameTableWithDecriptions, sDBParamDescription)
        nCount = commandCount.ExecuteScalar()
        If nCount = 0 Then
          CloseDescriptionDatabase()
          sDBParamDescription = Nothing
        End If

      Catch ex As Exception
        CloseDescriptionDatabase()
        sDBParamDescription = Nothing
      End Try

    End If

  End Sub

  Public Sub CloseDescriptionDatabase()
    If (Not sDBParamDescription Is Nothing) Then sDBParamDescription.Close
  End Sub


  ''' <summary>
  ''' Replaces "xxx" with a number taken from the parameter name, and "yyy" with the name's last
  ''' character. Each placeholder is removed together with its leading space when no usable value
  ''' exists.
  ''' </summary>
  Public Function ReplaceDescription(ByVal sDescription As String, ByVal sParamName As String) As String
    If sDescription.Contains("xxx") Then

      Dim sResult = New StringBuilder(sParamName.Length)

      ' Collects a run of digits. A run followed by "%" is dropped and scanning stops. A run equal
      ' to "1939" is dropped and scanning goes on. Any other run stops at the first non-digit. For
      ' example, "1939Speed5" gives 5, "Temp12A" gives 12, and "50%" gives nothing.
      For Each ch As Char In sParamName
        If Char.IsDigit(ch) Then
          sResult.Append(ch)

        Else
          If sResult.Length > 0 Then
            If ch = "%" Then
              sResult.Clear()
              Exit For

            ElseIf sResult.ToString = "1939" Then
              sResult.Clear()

            Else
              Exit For
            End If

          End If
        End If
      Next

      ' An empty or zero result removes " xxx". Otherwise the parsed value replaces "xxx", so
      ' "007" becomes "7".
      If sResult.ToString = "" OrElse Long.Parse(sResult.ToString) = 0 Then
        sDescription = Replace(sDescription, " xxx", "")

      Else
        sDescription = Replace(sDescription, "xxx", Long.Parse(sResult.ToString))

      End If

    End If

    If sDescription.Contains("yyy") Then
      Dim sChar As String = AS_module.RightString(sParamName, 1)
      ' Digits pass this test because ToUpper leaves them unchanged. So "Param7" yields "7",
      ' "ParamB" yields "B", and "Paramb" removes " yyy".
      If sChar.ToUpper.Equals(sChar) Then
        sDescription = Replace(sDescription, "yyy", sChar)
      Else
        sDescription = Replace(sDescription, " yyy", "")
      End If
    End If
    Return sDescription
  End Function

End Module
