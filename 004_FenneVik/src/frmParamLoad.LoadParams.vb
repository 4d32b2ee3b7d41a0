Imports C1.Win.C1FlexGrid

Partial Friend Class frmParamLoad

    ''' <summary>
    ''' Adds the file entry sListPar(lIndexInList) as a row to the grid of its parameter list
    ''' (FlxGrid_0..3 = wListNumber). The row's UserData is the position in sListPar. Members of a
    ''' parameter field stay hidden while their field is folded (bFieldMaskLoadOn off).
    ''' </summary>
    Private Sub ParamInList(ByVal lIndexInList As Integer)
        Dim oGrid As C1FlexGrid
        Dim lRow As Integer
        Try
            With sParams(sListPar(lIndexInList).lIndex)
                oGrid = Me.Controls("FlxGrid_" & .wListNumber)
                If oGrid Is Nothing Then Exit Sub
                oGrid.Rows.Count = oGrid.Rows.Count + 1
                lRow = oGrid.Rows.Count - 1
                oGrid(lRow, oGrid.Cols("Number").Index) = RightString(Space(wParamNumberDisplayDigits) & .lNumber, wParamNumberDisplayDigits)
                oGrid(lRow, oGrid.Cols("Name").Index) = sListPar(lIndexInList).sName
                oGrid(lRow, oGrid.Cols("Value").Index) = GetParamFormat(sListPar(lIndexInList).lIndex, sListPar(lIndexInList).fValue, True)
                oGrid(lRow, oGrid.Cols("Unit").Index) = sListPar(lIndexInList).sUnit
                oGrid(lRow, oGrid.Cols("Range").Index) = GetParamFormat(sListPar(lIndexInList).lIndex, .fParMin) & " .. " & GetParamFormat(sListPar(lIndexInList).lIndex, .fParMax)
                oGrid(lRow, oGrid.Cols("Level").Index) = .wLevel
                oGrid.Rows(lRow).UserData = lIndexInList
                If .lFieldRefNumber <> 0 And .lFieldRefNumber <> .lNumber Then
                    Dim lFieldIndex As Integer = GetParamIndexOfNumber(.lFieldRefNumber)
                    If lFieldIndex > 0 Then oGrid.Rows(lRow).Visible = sParams(lFieldIndex).bFieldMaskLoadOn
                End If
            End With
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Folds or unfolds the members of the parameter field in row UserData Index of oGrid.
    ''' </summary>
    Private Sub ToggleFields(ByVal Index As Integer, ByVal oGrid As C1FlexGrid)
        Dim lFieldIndex As Integer
        Dim lRow As Integer
        Try
            If Index < 0 Or Index >= sListPar.Count Then Exit Sub
            lFieldIndex = sListPar(Index).lIndex
            If Not sParams(lFieldIndex).bParamField Then Exit Sub
            sParams(lFieldIndex).bFieldMaskLoadOn = Not sParams(lFieldIndex).bFieldMaskLoadOn
            For lRow = 1 To oGrid.Rows.Count - 1
                If oGrid.Rows(lRow).UserData IsNot Nothing AndAlso CInt(oGrid.Rows(lRow).UserData) >= 0 Then
                    Dim lIndex As Integer = sListPar(CInt(oGrid.Rows(lRow).UserData)).lIndex
                    If lIndex > lFieldIndex And lIndex <= lFieldIndex + sParams(lFieldIndex).wFieldMaxIndex Then
                        oGrid.Rows(lRow).Visible = sParams(lFieldIndex).bFieldMaskLoadOn
                    End If
                End If
            Next lRow
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs oEntry for the file entries (their sListPar index): wMode 1 all of them, 0 only the rows
    ''' selected in the four lists, with oField for the parameter index of a selected field.
    ''' </summary>
    Private Sub ForEachEntry(ByVal wMode As Short, ByVal oEntry As Action(Of Integer), ByVal oField As Action(Of Integer))
        Dim iCnt As Integer
        Dim lRow As Integer
        Dim oGrid As C1FlexGrid
        If wMode = 1 Then
            For iCnt = 0 To sListPar.Count - 1
                oEntry(iCnt)
            Next iCnt
        Else
            For iCnt = 0 To 3
                oGrid = Me.Controls("FlxGrid_" & iCnt)
                For lRow = 1 To oGrid.Rows.Count - 1
                    If oGrid.Rows(lRow).Selected And oGrid.Rows(lRow).UserData IsNot Nothing Then
                        If CInt(oGrid.Rows(lRow).UserData) >= 0 Then
                            oEntry(CInt(oGrid.Rows(lRow).UserData))
                            If sParams(sListPar(CInt(oGrid.Rows(lRow).UserData)).lIndex).bParamField Then oField(sListPar(CInt(oGrid.Rows(lRow).UserData)).lIndex)
                        End If
                    End If
                Next lRow
            Next iCnt
        End If
    End Sub

    ''' <summary>
    ''' Fills the compare window (gfrmCompareParams) with the file values that differ from the
    ''' values in the program: wMode 1 all file entries, 0 only the rows selected in the lists
    ''' (with the members of a selected field). The mode stays in flxCompare.Tag, so the compare
    ''' window can run the comparison again.
    ''' </summary>
    Friend Sub CompareParams(ByVal wMode As Short)
        Try
            bUnknownUnit = False
            gfrmCompareParams.flxCompare.Tag = wMode
            ForEachEntry(wMode, AddressOf SetInCompareList, AddressOf GetFieldParam)
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Takes the file values into the program (online also into the unit): wMode 1 all file
    ''' entries, 0 only the selected rows (with the members of a selected field).
    ''' </summary>
    Private Sub LoadParams(ByVal wMode As Short)
        Try
            bLoadParam = True
            Cursor.Current = Cursors.WaitCursor
            ForEachEntry(wMode, AddressOf LoadParamFromList, AddressOf LoadFieldParam)
            OpenFormsStatusChange(eCommStatus.eParamsChanged, 0, True)
        Catch ex As System.Exception
            MessageBox.Show(ex.ToString)
        Finally
            Cursor.Current = Cursors.Default
            bLoadParam = False
        End Try
    End Sub

    ''' <summary>
    ''' Sets the parameter of the file entry sListPar(lIndexInList) to the file value; the
    ''' measurement list (1) is read only and stays.
    ''' </summary>
    Private Sub LoadParamFromList(ByVal lIndexInList As Integer)
        With sListPar(lIndexInList)
            If .lIndex <= 0 Then Exit Sub
            If sParams(.lIndex).wListNumber = 1 Then Exit Sub
            SetValue(sParams(.lIndex).lNumber, .fValue, Me.Handle.ToInt32)
        End With
    End Sub

End Class
