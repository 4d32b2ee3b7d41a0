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

    ''' <summary>Shows the rows of the parameters put into this list (bParamInList) anew.</summary>
    Public Sub ListRebuild()
        Try
            With _sevList_0
                .BeginUpdate()
                .Rows.Count = .Rows.Fixed
                For i As Integer = 1 To UBound(sParams)
                    If sParams(i) IsNot Nothing AndAlso sParams(i).bParamInList Then
                        Params.NewParamInList(_sevList_0, i, True, False, False, False, True)
                    End If
                Next
                Params.RowsCountChange(_sevList_0, True, False, True)
                .EndUpdate()
            End With
            FilterListRebuild()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>The list follows the parameter filter (bFilter) or shows all its rows again.</summary>
    Public Sub ToggleList(ByVal bFilter As Boolean)
        If bFilter Then
            SetCommonFilter(sParamFilterPattern, Nothing)
        Else
            SetCommonFilter(Nothing, Nothing)
        End If
        FilterListRebuild()
    End Sub

End Class
