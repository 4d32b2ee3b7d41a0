Imports C1.Win.C1FlexGrid

''' <summary>
''' What the parameter lists (frmSevList) and the parametrizing list (frmParametrizing) share:
''' editing a value cell, the clear-text combo of value descriptions, the mask from a list buffer,
''' the field rows and the parameter input line of the main window.
''' </summary>
Partial Module Params

    ''' <summary>Value cells of measured values (list 1) and, without full access, all value cells stay read only.</summary>
    Public Sub StartEditInGrid(ByVal oGrid As C1FlexGrid, ByVal e As RowColEventArgs)
        If e.Row < oGrid.Rows.Fixed OrElse oGrid.Rows(e.Row).UserData Is Nothing Then Exit Sub
        If oGrid.Cols(e.Col).Name <> "Value" Then Exit Sub
        Dim lIndex As Integer = CInt(oGrid.Rows(e.Row).UserData)
        If lIndex <= 0 Or lIndex > UBound(sParams) Then Exit Sub
        If sParams(lIndex).wListNumber = 1 Or Not bFullAccess Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' A key typed into a value cell passes only when the parameter's value can take it
    ''' (GetKeyParValue); the filter row (bListFilterRow) takes every key.
    ''' </summary>
    Public Sub KeyPressEditInGrid(ByVal oGrid As C1FlexGrid, ByVal e As KeyPressEditEventArgs, ByVal wMode As Integer, ByVal bListFilterRow As Boolean)
        If bListFilterRow Or e.Row < oGrid.Rows.Fixed Then Exit Sub
        If oGrid.Rows(e.Row).UserData Is Nothing Then Exit Sub
        Dim lIndex As Integer = CInt(oGrid.Rows(e.Row).UserData)
        If lIndex <= 0 Or lIndex > UBound(sParams) Then Exit Sub
        Dim sText As String = ""
        Dim iStart As Integer = 0, iLength As Integer = 0
        If TypeOf oGrid.Editor Is TextBox Then
            With CType(oGrid.Editor, TextBox)
                sText = .Text
                iStart = .SelectionStart
                iLength = .SelectionLength
            End With
        End If
        If GetKeyParValue(AscW(e.KeyChar), sText, iStart, iLength, sParams(lIndex).lNumber) = 0 Then e.Handled = True
    End Sub

    ''' <summary>Values outside their limits are drawn in red.</summary>
    Public Sub OwnerDrawInGrid(ByVal oForm As HwParameters.Parameters.IFlexGridWithFilter, ByVal oGrid As C1FlexGrid, ByVal e As OwnerDrawCellEventArgs)
        If e.Row < oGrid.Rows.Fixed OrElse oGrid.Rows(e.Row).UserData Is Nothing Then Exit Sub
        If oGrid.Cols(e.Col).Name <> "Value" Then Exit Sub
        Dim lIndex As Integer = CInt(oGrid.Rows(e.Row).UserData)
        If lIndex <= 0 Or lIndex > UBound(sParams) Then Exit Sub
        If sParams(lIndex).bParamValueExceed Then
            Dim csExceed As CellStyle = If(oGrid.Styles.Contains("ParamValueExceed"), oGrid.Styles("ParamValueExceed"), oGrid.Styles.Add("ParamValueExceed", e.Style))
            csExceed.ForeColor = Color.Red
            e.Style = csExceed
        End If
    End Sub

    ''' <summary>
    ''' After filtering: the filter row stays shown while a filter is active, and the rows are
    ''' coloured again.
    ''' </summary>
    Public Sub CheckVisibilityListRows(ByVal oForm As HwParameters.Parameters.IFlexGridWithFilter, ByVal oGrid As C1FlexGrid, ByVal bFilterActive As Boolean)
        If oGrid Is Nothing Then Exit Sub
        If bFilterActive AndAlso oGrid.Rows.Count > oForm.FilterRowIndex Then oGrid.Rows(oForm.FilterRowIndex).Visible = True
        SetZebraColor(oGrid)
    End Sub

    ''' <summary>
    ''' The value cell of a parameter with value descriptions becomes a combo box of its texts
    ''' (style "csCombo"; with bBitParamsInClearText the value number is shown in front).
    ''' </summary>
    Public Sub SetComboInList(ByVal oGrid As C1FlexGrid)
        If oGrid.Row < oGrid.Rows.Fixed OrElse oGrid.Rows(oGrid.Row).UserData Is Nothing Then Exit Sub
        Dim lIndex As Integer = CInt(oGrid.Rows(oGrid.Row).UserData)
        If lIndex <= 0 Or lIndex > UBound(sParams) Then Exit Sub
        Dim sTexts() As String = GetParValDescription(sParams(lIndex).lParValDescriptionIndex)
        Dim oMap As New Specialized.ListDictionary
        For i As Integer = 0 To UBound(sTexts)
            If Not String.IsNullOrEmpty(sTexts(i)) Then oMap.Add(CStr(i), If(bBitParamsInClearText, i & " " & sTexts(i), sTexts(i)))
        Next
        Dim csCombo As CellStyle = If(oGrid.Styles.Contains("csCombo"), oGrid.Styles("csCombo"), oGrid.Styles.Add("csCombo"))
        csCombo.DataMap = oMap
        oGrid.SetCellStyle(oGrid.Row, oGrid.Cols("Value").Index, csCombo)
    End Sub

    ''' <summary>Parameter names edited in a list (bEditParNames) become the shown name.</summary>
    Public Sub UpdateParameterName(ByVal sText As String, ByVal lParIndex As Integer)
        If lParIndex <= 0 Or lParIndex > UBound(sParams) Then Exit Sub
        sParams(lParIndex).sName = Trim(sText)
        MakeParamDescription(lParIndex)
        AllListsRebuild(True, False)
    End Sub

    ''' <summary>The parameters of a list buffer (one number a line) go into the mask.</summary>
    Public Sub AddListInMask(ByVal sListBuffer As String)
        If String.IsNullOrEmpty(sListBuffer) Then Exit Sub
        For Each sLine As String In sListBuffer.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim lIndex As Integer = GetParamIndexOfNumber(CInt(Val(sLine)))
            If lIndex > 0 Then sParams(lIndex).bParamInMask = True
        Next
        SetParamsToMask()
    End Sub

    ''' <summary>
    ''' The parameter input line of the main window shows the parameter lNumber: number, name,
    ''' value and unit (0 or an unknown number empties the line).
    ''' </summary>
    Public Sub SetParamInInputLine(ByVal lNumber As Integer)
        If gfrmMain Is Nothing Then Exit Sub
        Dim lIndex As Integer = GetParamIndexOfNumber(lNumber)
        With gfrmMain
            If lNumber <= 0 Or lIndex = 0 Then
                .txtParaNummer.Text = ""
                .txtParaName.Text = ""
                .txtParaValue.Text = ""
                .txtParaUnit.Text = ""
                Exit Sub
            End If
            lSelectedNumber = sParams(lIndex).lNumber   ' the line's Enter/Up/Down work on this parameter
            .txtParaNummer.Text = CStr(sParams(lIndex).lNumber)
            .txtParaName.Text = sParams(lIndex).sName
            .txtParaValue.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, True)
            .txtParaUnit.Text = sParams(lIndex).sUnit
            .txtParaValue.MaxLength = GetMaxLengthParameterValue(sParams(lIndex).lNumber)
            ' List 1 holds measured values, which cannot be set.
            .txtParaValue.ReadOnly = (sParams(lIndex).wListNumber = 1)
        End With
    End Sub

    ''' <summary>Digits of the highest parameter number (lists align the numbers to it).</summary>
    Public ReadOnly Property wParamNumberDisplayDigits As Integer
        Get
            Return Len(CStr(lAktMaxNumber))
        End Get
    End Property

End Module

Partial Module Files

    ''' <summary>Slots of sFileDlg the parametrizing tree opens files through.</summary>
    Public Const setup As Short = 0         ' parameter value files (*.norrolix), read by ParamValuesLoad
    Public Const curves As Short = 5        ' curve files (*.crv)

End Module

''' <summary>Ids of child windows that frmParametrizing asks GetActivChildForm about.</summary>
Public Enum DcForm As Short
    frmSensorMonitoring = eChildForm.SensorMonitoring
End Enum
