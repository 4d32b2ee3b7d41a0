' Looks up a form's control by its backing field, like MsgClass.GetControlByName, but also handles
' forms derived from an intermediate form class.
Imports System.Reflection
Public Class ReflectionInfo

    Public Shared Function GetControlByName(ByVal Name As String, ByVal CurrentForm As Form) As Control
        Dim controlfield As FieldInfo
        ' GetField on a derived type does not return private fields declared in its base class, so
        ' forms not deriving directly from Form or BasicForm are searched on their direct base
        ' type.
        If CurrentForm.GetType.BaseType.Equals(GetType(Form)) Or CurrentForm.GetType.BaseType.Equals(GetType(HwParameters.BasicForm)) Then
            controlfield = CurrentForm.GetType().GetField("_" & Name, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        Else
            controlfield = CurrentForm.GetType.BaseType.GetField("_" & Name, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        End If
        If controlfield Is Nothing Then
            Return Nothing
        End If
        Return DirectCast(controlfield.GetValue(CurrentForm), Control)
    End Function
End Class
