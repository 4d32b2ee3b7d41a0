''' <summary>
''' Groups two helpers: a comparer that orders ComPortStruct values by ascending port number, and an
''' integer-keyed sorted dictionary whose indexer returns zero for a missing key.
''' </summary>
Public Class cComparer
    Public Class PortComparer
        Implements IComparer

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare

            Dim s1 As Definitionen.ComPortStruct = x
            Dim s2 As Definitionen.ComPortStruct = y

            ' For ports 3 and 5 this gives -2, so port 3 sorts first.
            Return s1.wPortNumber - s2.wPortNumber

        End Function

    End Class
    Public Class MySortedDictionary(Of T, T1)
        Inherits SortedDictionary(Of Integer, Integer)

        Private lValue As Integer

        Public Shadows Property Item(index As Integer) As Integer
            Get
                If Me.TryGetValue(index, lValue) = True Then
                    Return lValue
                End If
                ' Reached for a missing key; as an Integer, Nothing comes back as 0.
                Return Nothing
            End Get
            Set(value As Integer)
                MyBase.Item(index) = value

            End Set
        End Property


    End Class


End Class
