Imports C1.Win.C1FlexGrid

Partial Friend Class frmSevList

    ''' <summary>The list takes the parameter font (Options > Font), as frmParametrizing's list does.</summary>
    Public Sub ListFont() Implements HwParameters.Parameters.IFlexGridWithFilter.ListFont
        Try
            With _sevList_0
                .BeginUpdate()
                .Font = New Font(sFont.sName, sFont.wSize, GetFontStyle(sFont.bBold, sFont.bItalic, False, False), GraphicsUnit.Point)
                Params.RowsCountChange(_sevList_0, False, False, False)
                .EndUpdate()
            End With
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Cutting rows is done by frmParametrizing for every list (as the list's Delete key does).</summary>
    Public Sub CutList(ByRef bShowMsg As Boolean, ByRef sObj As C1FlexGrid) Implements HwParameters.Parameters.IFlexGridWithFilter.CutList
        If bParametrizingActive Then gfrmParametrizing.CutList(bShowMsg, sObj)
    End Sub

    Public Sub ClearFieldIndexesInList() Implements HwParameters.Parameters.IFlexGridWithFilter.ClearFieldIndexesInList
        If OCollFieldParametersInfoForView IsNot Nothing Then
            OCollFieldParametersInfoForView.Clear()
        Else
            OCollFieldParametersInfoForView = New Dictionary(Of Integer, HwParameters.Parameters.VisibleState)
        End If
    End Sub

    ''' <summary>
    ''' Fills the list anew from sParams: every parameter of this list (Tag) up to the current
    ''' level, of a field only its reference entry; the mask and the filter work on these rows.
    ''' </summary>
    Public Sub ListRebuild(Optional ByVal bRefresh As Boolean = True)
        Try
            With _sevList_0
                .BeginUpdate()
                .Rows.Count = .Rows.Fixed
                For i As Integer = 1 To UBound(sParams)
                    If sParams(i) Is Nothing Then Continue For
                    If sParams(i).wListNumber <> CInt(Tag) Then Continue For
                    If sParams(i).bParamField And sParams(i).lNumber <> sParams(i).lFieldRefNumber Then Continue For
                    Params.NewParamInList(_sevList_0, i, False, False, False, False, True)
                Next
                Params.RowsCountChange(_sevList_0, True, False, True)
                .EndUpdate()
            End With
            FilterListRebuild(bRefresh)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>A mask parameter (SetParamsToMask) gets its row in the list if it has none yet.</summary>
    Public Sub ParamInListMask(ByVal lIndex As Integer)
        With _sevList_0
            For lRow As Integer = .Rows.Fixed To .Rows.Count - 1
                If .Rows(lRow).UserData IsNot Nothing AndAlso CInt(.Rows(lRow).UserData) = lIndex Then Exit Sub
            Next
        End With
        Params.NewParamInList(_sevList_0, lIndex, False, True, False, False, True)
    End Sub

    ''' <summary>The parameters of the rows selected in this list leave the mask.</summary>
    Public Sub RemoveFromMask()
        With _sevList_0
            For Each oRow As C1.Win.C1FlexGrid.Row In .Rows.Selected
                If oRow.UserData IsNot Nothing Then sParams(CInt(oRow.UserData)).bParamInMask = False
            Next
        End With
        SetParamsToMask()
    End Sub

End Class
