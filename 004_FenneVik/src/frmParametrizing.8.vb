Imports C1.Win.C1FlexGrid

Partial Friend Class frmParametrizing

    Private iListCurrRow As Integer

    ''' <summary>Current row of the list, kept like ListTopRow.</summary>
    Public Property ListCurrRow As Integer Implements HwParameters.Parameters.IFlexGridWithFilter.ListCurrRow
        Get
            Return iListCurrRow
        End Get
        Set(value As Integer)
            iListCurrRow = value
        End Set
    End Property

    ''' <summary>Takes off the filter on the selected rows (column 6), as the parameter lists do.</summary>
    Public Sub FilterbySelectedRowsClear(Optional oGrid As C1FlexGrid = Nothing) Implements HwParameters.Parameters.IFlexGridWithFilter.FilterbySelectedRowsClear
        If oGrid Is Nothing Then oGrid = _sevList_0
        With oGrid
            If .Cols.Count > 6 AndAlso .Cols(6).Filter IsNot Nothing Then
                .Cols(6).Filter = Nothing
                CheckVisibilityListRows(oGrid)
                Call Params.SetZebraColor(oGrid)
            End If
        End With
    End Sub

End Class
