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

End Class
