' Reads, writes, tests and deletes per-user registry values through Microsoft.Win32.RegistryKey.
' The typed GetRegistry overloads read from the instance key under Software when it exists,
' otherwise from a fixed fallback key. Each fetches the raw value with GetRegistryValue and
' converts it, returning the caller's default when the value is absent or cannot be parsed.
' SetRegistry writes under the instance key and lets SetRegistryValue choose the stored kind from
' the value's runtime type. The helpers rethrow every exception except NullReferenceException as a
' new Exception whose message starts with the module and method names.
Imports Microsoft.Win32

Module modRegistry

    ''' <summary>
    ''' Win32 root handle values, used here only to choose a hive. The read, test and delete helpers
    ''' open no key for any other value. The setters then create the key under HKEY_CURRENT_USER.
    ''' </summary>
    Public Const HKEY_CURRENT_USER = &H80000001
    Public Const HKEY_LOCAL_MACHINE = &H80000002

    Public Function GetRegistry(ByVal sKeyName As String, ByVal sValueName As String, Optional ByRef vDefault As Object = Nothing) As Object
        ' Reads from the instance key when that key exists, even if the value is missing there.
        ' Otherwise it falls back to "FenneVik 2000". SetRegistry writes only to the instance key.
        If CheckRegistry(sKeyName, sInstanceRegKey) Then
            Return GetRegistryValue(HKEY_CURRENT_USER, "Software\" & sInstanceRegKey & "\" & sKeyName, sValueName, vDefault)
        Else
            Return GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\" & sKeyName, sValueName, vDefault)
        End If
    End Function
    Public Function GetRegistry(ByVal sKeyName As String, ByVal sValueName As String, ByRef vDefault As CheckState) As CheckState
        Dim sReg As String
        If CheckRegistry(sKeyName, sInstanceRegKey) Then
            sReg = GetRegistryValue(HKEY_CURRENT_USER, "Software\" & sInstanceRegKey & "\" & sKeyName, sValueName, vDefault)
        Else
            sReg = GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\" & sKeyName, sValueName, vDefault)
        End If
        ' Only "0", "1" and "01" are accepted and converted to Unchecked or Checked. A stored "2"
        ' or "yes" returns vDefault.
        If "01".Contains(sReg) Then
            Return CInt(sReg)
        Else
            Return vDefault
        End If
    End Function
    Public Function GetRegistry(ByVal sKeyName As String, ByVal sValueName As String, ByRef vDefault As Integer) As Integer
        Dim sKey As Object
        Dim sRoot As String

        If CheckRegistry(sKeyName, sInstanceRegKey) Then
            sRoot = "Software\" & sInstanceRegKey & "\"
        Else
            sRoot = "Software\FenneVik 2000\"
        End If
        sKey = GetRegistryValue(HKEY_CURRENT_USER, sRoot & sKeyName, sValueName, vDefault)
        ' IsNumeric guards the implicit conversion below: "42" returns 42, while "abc" returns
        ' vDefault.
        If Not IsNumeric(sKey) Then GetRegistry = vDefault : Exit Function
        GetRegistry = sKey
    End Function
    Public Function GetRegistry(ByVal sKeyName As String, ByVal sValueName As String, ByRef vDefault As Double) As Double
        Dim sReg As String
        Dim dbl As Double
        If CheckRegistry(sKeyName, sInstanceRegKey) Then
            sReg = GetRegistryValue(HKEY_CURRENT_USER, "Software\" & sInstanceRegKey & "\" & sKeyName, sValueName, vDefault)
        Else
            sReg = GetRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\" & sKeyName, sValueName, vDefault)
        End If
        ' Commas become the invariant '.', so values written with either decimal separator parse:
        ' "2,5" and "2.5" both return 2.5.
        sReg = Replace(sReg, ",", Globalization.NumberFormatInfo.InvariantInfo.CurrencyDecimalSeparator)

        If Double.TryParse(sReg, Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, dbl) Then
            Return dbl
        Else
            Return vDefault
        End If
    End Function
    ''' <summary>
    ''' The write creates the instance key when it is absent. After that, every GetRegistry call for
    ''' the same sKeyName reads from the instance key and no longer consults the fallback key.
    ''' </summary>
    Public Function SetRegistry(ByVal sKeyName As String, ByVal sValueName As String, ByRef vValue As Object) As Boolean
        Return SetRegistryValue(HKEY_CURRENT_USER, "Software\" & sInstanceRegKey & "\" & sKeyName, sValueName, vValue)
    End Function

    Public Function GetRegistryValue(ByVal hKey As Integer, ByVal sKeyName As String, ByVal sValueName As String, Optional ByRef oDefaultValue As Object = Nothing) As Object
        Dim objReg As RegistryKey = Nothing
        ' The default is preset, so a missing key or a missing value returns oDefaultValue.
        GetRegistryValue = oDefaultValue

        Try
            If hKey = HKEY_CURRENT_USER Then
                objReg = Registry.CurrentUser.OpenSubKey(sKeyName)
            ElseIf hKey = HKEY_LOCAL_MACHINE Then
                objReg = Registry.LocalMachine.OpenSubKey(sKeyName)
            End If

            If Not objReg Is Nothing Then
                GetRegistryValue = objReg.GetValue(sValueName)
                If GetRegistryValue Is Nothing Then
                    GetRegistryValue = oDefaultValue
                End If
            End If

            If Not objReg Is Nothing Then
                objReg.Close()
                objReg.Dispose()
            End If

        Catch ex As NullReferenceException
        Catch ex As Exception
            ' Any other failure, such as a security exception, is rethrown as a plain Exception.
            ' Its message carries the method path and the original text, and the original is not
            ' set as InnerException.
            Throw New Exception("modRegistry/GetRegistryValue/" & ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Writes oValue as REG_BINARY and returns True once the value is set. oValue is ByRef, so when
    ''' the argument is Nothing, the caller's variable is also set to "".
    ''' </summary>
    Public Function SetRegistryValueB(ByVal hKey As Integer, ByVal sKeyName As String, _
                                      ByVal sValueName As String, ByRef oValue As Object) As Boolean
        SetRegistryValueB = False
        Dim objReg As RegistryKey = Nothing
        Try
            If hKey = HKEY_CURRENT_USER Then
                objReg = Registry.CurrentUser.OpenSubKey(sKeyName, True)
            ElseIf hKey = HKEY_LOCAL_MACHINE Then
                objReg = Registry.LocalMachine.OpenSubKey(sKeyName, True)
            End If
            If objReg Is Nothing Then
                ' CreateSubKey targets the current-user hive even when hKey named the local
                ' machine.
                objReg = Registry.CurrentUser.CreateSubKey(sKeyName)
            End If

            If Not objReg Is Nothing Then

                If IsNothing(oValue) Then oValue = ""
                objReg.SetValue(sValueName, oValue, RegistryValueKind.Binary)

                objReg.Close()
                SetRegistryValueB = True
            End If

        Catch ex As NullReferenceException
        Catch ex As Exception
            Throw New Exception("modRegistry/SetRegistryValue/" & ex.ToString)
        End Try
    End Function
    Public Function SetRegistryValue(ByVal hKey As Integer, ByVal sKeyName As String, _
                                     ByVal sValueName As String, ByRef oValue As Object) As Boolean
        SetRegistryValue = False

        Dim objReg As RegistryKey = Nothing
        Try
            If hKey = HKEY_CURRENT_USER Then
                objReg = Registry.CurrentUser.OpenSubKey(sKeyName, True)
            ElseIf hKey = HKEY_LOCAL_MACHINE Then
                objReg = Registry.LocalMachine.OpenSubKey(sKeyName, True)
            End If
            If objReg Is Nothing Then
                objReg = Registry.CurrentUser.CreateSubKey(sKeyName)
            End If

            If Not objReg Is Nothing Then

                If IsNothing(oValue) Then oValue = ""
                ' The stored kind follows the runtime type. Short, Integer, Long, Byte and Boolean
                ' are stored as DWORD, with True stored as 1. Byte arrays are stored as binary.
                ' Any other value, Double and Date included, is stored as its CStr text in the
                ' current culture, so a Double may be written with a comma, which the Double
                ' GetRegistry overload accepts.
                Select Case VarType(oValue)
                    Case VariantType.Short, VariantType.Integer, VariantType.Boolean, VariantType.Byte, VariantType.Long
                        objReg.SetValue(sValueName, oValue, RegistryValueKind.DWord)
                    Case VariantType.Array
                        objReg.SetValue(sValueName, oValue, RegistryValueKind.Binary)
                    ' VarType of a Byte() is the array flag plus vbByte, which this case catches.
                    Case vbArray + vbByte
                        objReg.SetValue(sValueName, oValue, RegistryValueKind.Binary)
                    Case Else
                        objReg.SetValue(sValueName, CStr(oValue), RegistryValueKind.String)
                End Select
                objReg.Close()
                SetRegistryValue = True
            End If

        Catch ex As NullReferenceException
        Catch ex As Exception
            Throw New Exception("modRegistry/SetRegistryValue/" & ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Tests whether Software\sRoot\KeyName exists under the current user. The GetRegistry
    ''' overloads and DelRegistryValue call it with sInstanceRegKey to choose their source.
    ''' </summary>
    Public Function CheckRegistry(ByVal KeyName As String, ByVal sRoot As String) As Boolean
        Return CheckRegistryKey(HKEY_CURRENT_USER, "Software\" & sRoot & "\" & KeyName)
    End Function
    Public Function CheckRegistryKey(ByVal hKey As Integer, ByVal sKeyName As String) As Boolean
        Dim objReg As RegistryKey = Nothing
        CheckRegistryKey = False
        Try
            If hKey = HKEY_CURRENT_USER Then
                ' The key is opened for writing even though it is only tested. A key the user
                ' cannot open for writing therefore raises an exception, which is rethrown wrapped
                ' instead of being reported as absent.
                objReg = Registry.CurrentUser.OpenSubKey(sKeyName, True)
            ElseIf hKey = HKEY_LOCAL_MACHINE Then
                objReg = Registry.LocalMachine.OpenSubKey(sKeyName, True)
            End If
            If Not objReg Is Nothing Then
                CheckRegistryKey = True
            End If

            If Not objReg Is Nothing Then
                objReg.Close()
            End If
        Catch ex As NullReferenceException
        Catch ex As Exception
            Throw New Exception("modRegistry/CheckRegistryKey/" & ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Deletes from the same key the GetRegistry overloads would read. When the instance key
    ''' exists, only its value is removed and the fallback value is left in place.
    ''' </summary>
    Public Sub DelRegistryValue(ByVal sKeyName As String, ByVal sValueName As String)
        If CheckRegistry(sKeyName, sInstanceRegKey) Then
            DeleteRegistryValue(HKEY_CURRENT_USER, "Software\" & sInstanceRegKey & "\" & sKeyName, sValueName)
        Else
            DeleteRegistryValue(HKEY_CURRENT_USER, "Software\FenneVik 2000\" & sKeyName, sValueName)
        End If
    End Sub

    Public Sub DeleteRegistryValue(ByRef hKey As Integer, ByRef sKeyName As String, ByRef sValueName As String)
        Dim objReg As RegistryKey = Nothing
        Try
            If hKey = HKEY_CURRENT_USER Then
                objReg = Registry.CurrentUser.OpenSubKey(sKeyName, True)
            ElseIf hKey = HKEY_LOCAL_MACHINE Then
                objReg = Registry.LocalMachine.OpenSubKey(sKeyName, True)
            End If
            If Not objReg Is Nothing Then
                Dim val As Object = objReg.GetValue(sValueName)
                ' Checking first avoids the exception DeleteValue raises for a missing value.
                If Not val Is Nothing Then
                    objReg.DeleteValue(sValueName)
                End If
            End If

            ' When the key is absent, objReg is Nothing and this Close raises
            ' NullReferenceException. The Catch below swallows it, so deleting from a missing key
            ' does nothing.
            objReg.Close()
        Catch ex As NullReferenceException
        Catch ex As Exception
            Throw New Exception("modRegistry/DeleteRegistryValue/" & ex.ToString)
        End Try
    End Sub

End Module
