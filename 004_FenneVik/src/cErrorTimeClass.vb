' Plain data holder for a number, name, value and date, with no logic.
Imports System.Data.SQLite
Imports PLC.PLCGlobal

''' <summary>
''' 錯誤時間
''' </summary>
Friend Class cErrorTimeClass
    Public lNumber As Integer
    Public sName As String
    Public sValue As String
    Public dNow As Date
End Class
