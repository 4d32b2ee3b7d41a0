Imports C1.Win.C1FlexGrid

''' <summary>
''' Parameter grid shared by the device-module configuration screens written for the module menu
''' items (frmXIOSConfig, frmConfigCommonOutputs, frmMVC01_3G_Config, frmDC10_4Q_Config,
''' frmStG_EC_Config, frmeBike_Config, frmConfigOutputs, frmConfigDOColl): one row per parameter of
''' the .par definition (sParams), its number kept in the row's UserData. The value column is
''' edited in place and written to the unit through Kommunikation.SetValue, as the parameter lists do.
''' </summary>
Module modConfigGrid

  Public Enum eConfigGridCols
    Channel = 0
    Number = 1
    Name = 2
    Value = 3
    Unit = 4
  End Enum

  ''' <summary>
  ''' Index of the parameter in sParams, -1 when the loaded definition has no such number.
  ''' </summary>
  Public Function GetParamIndexByNumber(ByVal lNumber As Integer) As Integer
    If lNumber <= 0 OrElse sParams Is Nothing Then Return -1
    For i As Integer = 0 To UBound(sParams)
      If sParams(i) IsNot Nothing AndAlso sParams(i).lNumber = lNumber Then Return i
    Next
    Return -1
  End Function

  Public Sub InitConfigGrid(ByVal flx As C1FlexGrid)
    With flx
      .BeginUpdate()
      .Rows.Count = 1
      .Rows.Fixed = 1
      .Cols.Count = eConfigGridCols.Unit + 1
      .Cols.Fixed = 0
      .ExtendLastCol = True
      .AllowSorting = AllowSortingEnum.None
      .AllowDragging = AllowDraggingEnum.None
      .SelectionMode = SelectionModeEnum.Row
      .KeyActionEnter = KeyActionEnum.MoveDown
      For i As Integer = 0 To .Cols.Count - 1
        .Cols(i).Name = CType(i, eConfigGridCols).ToString
        .Cols(i).AllowEditing = (i = eConfigGridCols.Value)
      Next
      .Cols(eConfigGridCols.Channel).Width = 90
      .Cols(eConfigGridCols.Number).Width = 60
      .Cols(eConfigGridCols.Name).Width = 220
      .Cols(eConfigGridCols.Value).Width = 90
      .Cols(eConfigGridCols.Number).TextAlign = TextAlignEnum.CenterCenter
      .Cols(eConfigGridCols.Value).TextAlign = TextAlignEnum.RightCenter
      .EndUpdate()
    End With
    SetConfigGridCaptions(flx)
  End Sub

  Public Sub SetConfigGridCaptions(ByVal flx As C1FlexGrid)
    With flx
      .Cols(eConfigGridCols.Channel).Caption = sLanguage(2172)
      .Cols(eConfigGridCols.Number).Caption = sLanguage(254)
      .Cols(eConfigGridCols.Name).Caption = sLanguage(1427)
      .Cols(eConfigGridCols.Value).Caption = sLanguage(550)
      .Cols(eConfigGridCols.Unit).Caption = ""
    End With
  End Sub

  ''' <summary>
  ''' Adds a row for parameter lNumber labelled sChannel; returns False (no row) when the loaded
  ''' definition does not hold the number.
  ''' </summary>
  Public Function AddConfigGridRow(ByVal flx As C1FlexGrid, ByVal lNumber As Integer, ByVal sChannel As String) As Boolean
    Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
    If lIndex < 0 Then Return False
    Dim lRow As Integer = flx.Rows.Count
    flx.Rows.Count = lRow + 1
    flx.Rows(lRow).UserData = lNumber
    flx(lRow, eConfigGridCols.Channel) = sChannel
    flx(lRow, eConfigGridCols.Number) = lNumber
    flx(lRow, eConfigGridCols.Name) = sParams(lIndex).sName
    flx(lRow, eConfigGridCols.Unit) = sParams(lIndex).sUnit
    flx(lRow, eConfigGridCols.Value) = GetConfigGridValueText(lIndex)
    ' Parameters above the access level are shown but not edited.
    If sParams(lIndex).wLevel > wAktLevel Then
      flx.Rows(lRow).AllowEditing = False
    End If
    Return True
  End Function

  ''' <summary>
  ''' Adds the parameters whose name holds sNamePart (case ignored; several parts separated by "|"),
  ''' in number order.
  ''' </summary>
  Public Function AddConfigGridRowsByName(ByVal flx As C1FlexGrid, ByVal sNamePart As String) As Integer
    Dim wCount As Integer = 0
    If sParams Is Nothing Then Return 0
    For i As Integer = 0 To UBound(sParams)
      If sParams(i) IsNot Nothing AndAlso sParams(i).sName IsNot Nothing Then
        For Each sPart As String In Split(sNamePart, "|")
          If InStr(sParams(i).sName, sPart, CompareMethod.Text) > 0 Then
            If AddConfigGridRow(flx, sParams(i).lNumber, sPart) Then wCount += 1
            Exit For
          End If
        Next
      End If
    Next
    Return wCount
  End Function

  Public Function GetConfigGridValueText(ByVal lIndex As Integer) As String
    ' Formatted as the parameter lists show it (Params.SetParamInList).
    With sParams(lIndex)
      If .lNumber = .lFieldRefNumber And .bText Then
        Return GetParamTextFormat(lIndex, Nothing)
      End If
      Return GetParamFormat(lIndex, .fValue, True)
    End With
  End Function

  ''' <summary>
  ''' Shows the current values of all rows (not the one being edited).
  ''' </summary>
  Public Sub UpdateConfigGrid(ByVal flx As C1FlexGrid)
    For lRow As Integer = flx.Rows.Fixed To flx.Rows.Count - 1
      If flx.Editor IsNot Nothing AndAlso flx.Row = lRow Then Continue For
      If flx.Rows(lRow).UserData Is Nothing Then Continue For
      Dim lIndex As Integer = GetParamIndexByNumber(CInt(flx.Rows(lRow).UserData))
      If lIndex >= 0 Then flx(lRow, eConfigGridCols.Value) = GetConfigGridValueText(lIndex)
    Next
  End Sub

  ''' <summary>
  ''' Writes the edited value of row lRow to the unit, then shows the value the parameter holds
  ''' (a value the unit refused is replaced again).
  ''' </summary>
  Public Sub ConfigGridAfterEdit(ByVal flx As C1FlexGrid, ByVal lRow As Integer, ByVal lCol As Integer)
    If lCol <> eConfigGridCols.Value Or lRow < flx.Rows.Fixed Then Exit Sub
    If flx.Rows(lRow).UserData Is Nothing Then Exit Sub
    Dim lNumber As Integer = CInt(flx.Rows(lRow).UserData)
    Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
    If lIndex < 0 Then Exit Sub
    Dim sText As String = Trim(CStr(flx(lRow, lCol)))
    With sParams(lIndex)
      If .bText Then
        SetTextValue(lNumber, sText, 0)
      ElseIf .bHexValue Then
        SetValue(lNumber, Val("&H" & sText & "&"), 0)
      ElseIf IsNumeric(sText) Then
        SetValue(lNumber, TextToDouble(sText), 0)
      End If
    End With
    flx(lRow, lCol) = GetConfigGridValueText(lIndex)
  End Sub

End Module
