''' <summary>
''' Sorts C1FlexGrid rows by a Long held as user data in one column rather than by the displayed
''' text, negating the result for descending sorts.
''' </summary>
Friend Class DateTimeRowsComparer
    Implements IComparer

    Private flxGrid As C1.Win.C1FlexGrid.C1FlexGrid
    Private iCol As Integer
    Private bDesc As Boolean

    Public Sub New(ByVal _flex As C1.Win.C1FlexGrid.C1FlexGrid, _
                   ByVal order As C1.Win.C1FlexGrid.SortFlags, ByVal _icol As Integer)
        flxGrid = _flex
        ' Descending is a bit flag, so masking detects it even when other SortFlags bits are set.
        bDesc = (order And C1.Win.C1FlexGrid.SortFlags.Descending) <> 0
        iCol = _icol
    End Sub

    Public Function Compare(ByVal r1 As Object, ByVal r2 As Object) As Integer Implements System.Collections.IComparer.Compare
        ' The user data must convert with CLng; a Nothing value becomes 0.
        Dim d1 As Long = CLng(flxGrid.GetUserData(CType(r1, C1.Win.C1FlexGrid.Row).Index, iCol))
        Dim d2 As Long = CLng(flxGrid.GetUserData(CType(r2, C1.Win.C1FlexGrid.Row).Index, iCol))

        ' For example, d1=5 and d2=9 give -1, which becomes 1 when descending.
        Dim ret As Integer = If(d1 < d2, -1, If(d1 = d2, 0, 1))
        If bDesc Then
            Return -ret
        Else
            Return ret
        End If
    End Function
End Class
