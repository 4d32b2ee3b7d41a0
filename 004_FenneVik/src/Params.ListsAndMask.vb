' Keeps the four parameter list grids (frmLvwListe 0 to 3) and, while bParametrizingActive is set,
' the parametrizing window's grid in step with the shared sParams array. Each grid row is tied to
' a parameter through its UserData index or its Number column. The module refreshes values, ranges
' and colours, rebuilds lists after filter, language or level changes, and switches between
' all-parameter, filter and mask views. ToggleFilter and ToggleMask turn the flags bParamFilterOn,
' bMaskOn and bMaskParamFilterOn into an eListType and pass it to ToggleList. ParseParamName turns
' a two-state value into text taken from the parameter's name. Exceptions are caught in most
' routines and shown in a message box.
Imports C1.Win.C1FlexGrid
Imports HwParameters

Partial Module Params

    ''' <summary>
    ''' Refreshes the Value and Range text and the value colour of every data row in list
    ''' wListNumber, then does the same for the parametrizing grid. Each row's UserData is used as
    ''' the index into sParams.
    ''' </summary>
    Public Sub ListValuesRebuild(ByVal wListNumber As Short)
        Dim i As Integer
        Dim sValue As String = ""

        Dim sevList As C1FlexGrid = Nothing
        Try
            ' An empty first slot means the list windows do not exist yet, so nothing is
            ' refreshed.
            If frmLvwListe(0) Is Nothing Then
                'fortlassen ausserhalb locked VB60
            Else
                sevList = frmLvwListe(wListNumber)._sevList_0
                With sevList
                    .BeginUpdate()
                    ' RowsCountNotEmpty and RowsCountChange bracket the row loop, which runs from
                    ' the first non-fixed row to the last row.
                    RowsCountNotEmpty(sevList, True)
                    For i = .Rows.Fixed To .Rows.Count - 1
                        ' The reference entry of a text field shows its text, as SetParamInList shows it.
                        sValue = GetConfigGridValueText(sevList.Rows(i).UserData)
                        ' A cell is written only when its text differs from the freshly formatted
                        ' value.
                        If sevList(i, "Value") <> sValue Then sevList(i, "Value") = sValue
                        If sevList(i, "Range") <> sParams(sevList.Rows(i).UserData).sParNameRange Then sevList(i, "Range") = sParams(sevList.Rows(i).UserData).sParNameRange
                        ' Colour rule for column 2: red for an exceeded value in the development
                        ' builds, the measurement colour for parameters of list 1, otherwise the
                        ' system window text colour. StyleNew gives the cell its own style, so the
                        ' colour stays with that cell.
                        If (bNORROLIXDevelopment Or bWelvaliaDevelopment) And sParams(sevList.Rows(i).UserData).bParamValueExceed Then
                            sevList.GetCellRange(i, 2).StyleNew.ForeColor = Color.Red
                        Else
                            If sParams(sevList.Rows(i).UserData).wListNumber = 1 Then
                                sevList.GetCellRange(i, 2).StyleNew.ForeColor = ColorFromOle(lMeasParamColor)
                            Else
                                sevList.GetCellRange(i, 2).StyleNew.ForeColor = SystemColors.WindowText
                            End If
                        End If
                    Next
                    RowsCountChange(sevList, False, False, False)
                    .EndUpdate()
                End With

                If bParametrizingActive Then
                    ' Same pass as above, for the parametrizing grid, which can hold parameters
                    ' from any list.
                    sevList = gfrmParametrizing._sevList_0
                    With sevList
                        .BeginUpdate()
                        RowsCountNotEmpty(sevList, True)
                        For i = .Rows.Fixed To .Rows.Count - 1
                            sValue = GetConfigGridValueText(sevList.Rows(i).UserData)
                            If sevList(i, "Value") <> sValue Then sevList(i, "Value") = sValue
                            If sevList(i, "Range") <> sParams(sevList.Rows(i).UserData).sParNameRange Then sevList(i, "Range") = sParams(sevList.Rows(i).UserData).sParNameRange
                            If (bNORROLIXDevelopment Or bWelvaliaDevelopment) And sParams(sevList.Rows(i).UserData).bParamValueExceed Then
                                sevList.GetCellRange(i, 2).StyleNew.ForeColor = Color.Red
                            Else
                                If sParams(sevList.Rows(i).UserData).wListNumber = 1 Then
                                    sevList.GetCellRange(i, 2).StyleNew.ForeColor = ColorFromOle(lMeasParamColor)
                                Else
                                    sevList.GetCellRange(i, 2).StyleNew.ForeColor = SystemColors.WindowText
                                End If
                            End If
                        Next
                        RowsCountChange(sevList, False, False, False)
                        .EndUpdate()
                    End With
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Public Sub FilterListsRebuild(Optional ByRef bMaskNotRebuild As Boolean = False)
        Try
            ' Every one of the four lists gets the same pattern before it rebuilds its filtered
            ' rows.
            For wListNumber As Short = 0 To 3
                frmLvwListe(wListNumber).SetCommonFilter(sParamFilterPattern, Nothing)
                frmLvwListe(wListNumber).FilterListRebuild(False)
            Next
            ' The parametrizing grid is filtered only when the mask filter is enabled and that
            ' window is active.
            If bMaskParamFilterOn Then
                If bParametrizingActive Then
                    gfrmParametrizing.SetCommonFilter(sParamFilterPattern, Nothing)
                    gfrmParametrizing.FilterListRebuild()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Bei dem (!)Lesen aller Parameter und Sprachumstellung.
    ''' </summary>
    Public Sub AllListsRebuild(Optional ByVal bRefreshOnly As Boolean = False, Optional ByRef bMaskNotRebuild As Boolean = False)
        Try
            If frmLvwListe(0) Is Nothing Then
                'fortlassen ausserhalb locked VB60
            Else
                ' Listen nach Sprachwechsel neu aufbauen
                For wListNumber As Short = 0 To 3
                    ' Row style is set before the rebuild, so the rebuilt rows use the new style.
                    frmLvwListe(wListNumber).ListRowStyle()
                    frmLvwListe(wListNumber).ListRebuild(False)
                Next
                ' The parametrizing grid is left alone when bMaskNotRebuild is True. Otherwise
                ' bRefreshOnly chooses between rebuilding its rows and clearing it.
                If bMaskNotRebuild = False Then
                    If bParametrizingActive Then
                        If bRefreshOnly Then
                            gfrmParametrizing.ListRebuild()
                        Else
                            gfrmParametrizing.ClearList()
                        End If
                    End If
                End If
                ' Open forms are refreshed after all lists have been rebuilt.
                RefreshOpenForms()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' A new index is stored in two places and persisted under Options/Language before the texts
    ''' are reloaded. The steps that follow run on every call, even when bNewLanguage is False.
    ''' </summary>
    Public Sub SetLanguage(ByVal wIndex As Short, ByVal bNewLanguage As Boolean, Optional ByVal bNotListRebuild As Boolean = True)
        Dim frm As Form

        Try
            Cursor.Current = Cursors.WaitCursor

            'Sprache einstellen
            If bNewLanguage Then
                wLanguageIndex = wIndex
                sParamClass.wLanguageIndex = wIndex
                Call SetRegistry("Options", "Language", wLanguageIndex)
                Call GetLanguageText()
            End If

            If bVersionInit Then
                ' The parametrizing is rebuilt only after version initialisation; bNotListRebuild
                ' is passed through unchanged.
                Call GetParameterizing(bNotListRebuild)
            End If
            sHelpFile = GetHelpName()
            sManualFile = GetManualName()
            ' Status 2 is used while online and 0 while offline, so the status text is rebuilt in
            ' the new language.
            If bOnline Then
                Call SetStatus(2)
            Else
                Call SetStatus(0)
            End If

            'openforms
            For Each frm In Application.OpenForms
                ' Forms are matched by assembly name with ContainsOfAny against this application's
                ' assembly and two more names. SetLanguageText is called late-bound through
                ' CallByName, so any exception it raises ends the loop and is shown by the Catch.
                If ContainsOfAny(frm.GetType.Assembly.GetName.Name, {My.Application.Info.AssemblyName, "WinDashboard", "PLC"}) Then
                    CallByName(frm, "SetLanguageText", CallType.Method)
                End If
            Next


        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The level is always stored, but the parametrizing, main form and menus are rebuilt only
    ''' after version initialisation.
    ''' </summary>
    Public Sub SetLevel(ByVal wNewLevel As Short)
        Try
            wAktLevel = wNewLevel
            If bVersionInit Then
                Cursor.Current = Cursors.WaitCursor

                ' Parameterisierung neu aufbauen
                Call GetParameterizing(False)
                ' A simulated Enter key on the parameter number field makes the main form evaluate
                ' its current number again under the new level.
                gfrmMain.txtParaNummer_KeyDown(Nothing, New System.Windows.Forms.KeyEventArgs(Keys.Enter))

                ' A title-set status goes to all open forms so they can update their captions.
                Dim eStatus As Integer = Kommunikation.eCommStatus.eTitleSet
                OpenFormsStatusChange(eStatus, 0, 0)
                gfrmMain.SetMenuOnOffline()

                Cursor.Current = Cursors.Default
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the grid row whose Number column equals the parameter's lNumber and writes the given
    ''' texts into it. The search starts at row 1 when column headers are shown and at row 0
    ''' otherwise. FindRow returns -1 when the number is not listed, and then nothing changes.
    ''' </summary>
    Private Sub SetParamInObj(ByVal lIndex As Integer, ByVal oGrid As C1FlexGrid, ByVal sValue As String, ByVal sUnit As String, ByVal sRange As String)
        Dim iRow As Short
        Dim CR As New CellRange()

        Try
            ' Neue Anzeige in Listenobj. übertragen
            iRow = oGrid.FindRow(sParams(lIndex).lNumber, CInt(IIf(bListColumnHeaders, 1, 0)), oGrid.Cols.Item("Number").Index, False)
            If iRow <> -1 Then
                ' Unit-Feld in Liste füllen
                If sUnit IsNot Nothing Then oGrid.Rows.Item(iRow).Item("Unit") = sUnit
                ' Range-Feld in Liste füllen
                If sRange IsNot Nothing Then oGrid.Rows.Item(iRow).Item("Range") = sRange
                ' Value-Feld in Liste füllen
                If oGrid.Rows(iRow).Item("Value") <> sValue Then
                    ' The colour is set only when the value text changes and the cell already has
                    ' its own style. Otherwise the cell keeps its current colour.
                    oGrid.Rows(iRow).Item("Value") = sValue
                    'cell with value information
                    CR = oGrid.GetCellRange(iRow, oGrid.Cols.Item("Value").Index)
                    If CR.Style IsNot Nothing Then
                        With CR.Style
                            If (bNORROLIXDevelopment Or bWelvaliaDevelopment) And sParams(lIndex).bParamValueExceed Then
                                .ForeColor = Color.Red
                            Else
                                If sParams(lIndex).wListNumber = 1 Then
                                    .ForeColor = ColorFromOle(lMeasParamColor)
                                Else
                                    ' Non-measurement values take the grid's own ForeColor here,
                                    ' while ListValuesRebuild uses SystemColors.WindowText.
                                    .ForeColor = oGrid.ForeColor
                                End If
                            End If
                        End With
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub SetParamInList(ByVal lIndex As Integer, Optional ByVal bUnitAndRangeUpdate As Boolean = False)
        Dim sValue As String = String.Empty
        Dim sUnit As String = Nothing
        Dim sRange As String = Nothing

        Try
            With sParams(lIndex)
                ' Index 0 and the program-end phase are skipped. The other loops over sParams also
                ' start at index 1.
                If Not bProgramEnd And lIndex > 0 Then
                    ' Neue Anzeige in Objekt
                    If .lNumber = .lFieldRefNumber And .bText Then
                        sValue = GetParamTextFormat(lIndex, Nothing)
                    Else
                        sValue = GetParamFormat(lIndex, .fValue, True)
                    End If
                    If bUnitAndRangeUpdate Then
                        sUnit = .sUnit
                        sRange = .sParNameRange
                    End If
                    ' The parameter's own wListNumber selects which of the four list windows gets
                    ' the update.
                    SetParamInObj(lIndex, frmLvwListe(.wListNumber)._sevList_0, sValue, sUnit, sRange)

                    ' The parametrizing grid is updated only for parameters flagged as being in
                    ' it.
                    If bParametrizingActive And .bParamInList Then
                        SetParamInObj(lIndex, gfrmParametrizing._sevList_0, sValue, sUnit, sRange)
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Stores each list's scroll position, applies the grid filters, updates the row counts and
    ''' captions, then records wNewIndex as the active list type and rebuilds the menus. Which rows
    ''' remain visible depends on the filters the list windows already hold.
    ''' </summary>
    Public Sub ToggleList(ByVal wNewIndex As eListType, Optional ByVal bMenuRebuild As Boolean = True)
        Dim i As Short
        Dim lTop As Integer = 0
        Dim lTopActGrid As Integer = 0

        If frmLvwListe(0) Is Nothing Then
            Exit Sub
        End If

        Dim sevList As C1FlexGrid = Nothing
        Try
            For i = 0 To 3
                With frmLvwListe(i)
                    sevList = ._sevList_0
                    ' save top row
                    If Not bMaskOn Then
                        .ListTopRow = sevList.TopRow
                        .FilterbySelectedRowsClear(sevList)

                        ' When a current row below the fixed rows was remembered, the grid's
                        ' selected row scrolls to the top. Otherwise the saved top row is
                        ' restored. Example: Fixed 1, ListCurrRow 1, saved top 5 of 20 rows gives
                        ' TopRow 5. A saved top equal to Rows.Count, past the last row, falls back
                        ' to the first data row.
                        If .ListCurrRow > sevList.Rows.Fixed Then
                            sevList.TopRow = sevList.Row
                        Else
                            If .ListTopRow <> sevList.Rows.Count Then
                                sevList.TopRow = .ListTopRow
                            Else
                                sevList.TopRow = sevList.Rows.Fixed
                            End If
                        End If
                        ' The current row is reset to the first data row, so the next toggle
                        ' restores from ListTopRow.
                        .ListCurrRow = sevList.Rows.Fixed
                        .ListTopRow = sevList.TopRow
                    Else
                        ' With the mask on, only the top row is remembered.
                        .ListTopRow = sevList.TopRow
                    End If

                    sevList.ApplyFilters()
                    RowsCountChange(sevList, True, False, True)

                    .SetFormCaption()
                End With
            Next

            wActParamList = wNewIndex

            If bInitMenuBar Then SetMenuBar()
            ' ToggleFilter passes False here, so only ToggleMask rebuilds the main menu by
            ' default.
            If bMenuRebuild Then gfrmMain.SetMenuOnOffline()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub ToggleFilter(ByVal bFilter As Boolean)
        Try
            Dim wNewIndex As eListType

            ' Example: filter on, mask on and mask filter off gives eMask. Filter off gives eMask
            ' or eAllParam, depending on the mask.
            If Not bFilter Then
                bParamFilterOn = False
                If bMaskOn Then
                    wNewIndex = eListType.eMask
                Else
                    wNewIndex = eListType.eAllParam
                End If
            Else
                bParamFilterOn = True
                If bMaskOn Then
                    If bMaskParamFilterOn Then
                        wNewIndex = eListType.eMaskFilter
                    Else
                        wNewIndex = eListType.eMask
                    End If
                Else
                    wNewIndex = eListType.eFilter
                End If
            End If
            ToggleList(wNewIndex, False)
            ' The parametrizing grid is filtered only when both the filter and the mask filter are
            ' on.
            If bParametrizingActive Then gfrmParametrizing.ToggleList(bFilter And bMaskParamFilterOn)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Public Sub ToggleMask(ByVal bSelection As Boolean)
        Try
            Dim wNewIndex As eListType

            ' Mask off falls back to eFilter or eAllParam. Mask on gives eMaskFilter only when
            ' both filter flags are set.
            If Not bSelection Then
                bMaskOn = False
                If bParamFilterOn Then
                    wNewIndex = eListType.eFilter
                Else
                    wNewIndex = eListType.eAllParam
                End If
            Else
                bMaskOn = True
                If bParamFilterOn And bMaskParamFilterOn Then
                    wNewIndex = eListType.eMaskFilter
                Else
                    wNewIndex = eListType.eMask
                End If
            End If
            ToggleList(wNewIndex)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Builds one list of parameter numbers per list window from the mask members the current level
    ''' allows, then filters each window to exactly its set. A window with no members gets an empty
    ''' array. Every wListNumber in sParams must be 0 to 3.
    ''' </summary>
    Public Sub SetParamsToMask()
        Dim lListNumbers(3) As List(Of Object)
        Dim wListNumber As Integer

        For wListNumber = 0 To 3
            lListNumbers(wListNumber) = New List(Of Object)
        Next
        ' In this loop wListNumber holds the parameter index, starting at 1.
        For wListNumber = 1 To UBound(sParams)
            ' A parameter counts only when it is in the mask and its wLevel does not exceed the
            ' active level wAktLevel.
            If sParams(wListNumber).bParamInMask And sParams(wListNumber).wLevel <= wAktLevel Then
                frmLvwListe(sParams(wListNumber).wListNumber).ParamInListMask(wListNumber)
                lListNumbers(sParams(wListNumber).wListNumber).Add(sParams(wListNumber).lNumber)
            End If
        Next
        For wListNumber = 0 To 3
            frmLvwListe(wListNumber).FilterByParamNumber(lListNumbers(wListNumber).ToArray, Nothing)
        Next
    End Sub
    ''' <summary>
    ''' Clears the mask flag of every parameter from index 1 and deselects every selected row in the
    ''' four lists. The list filters are not changed here.
    ''' </summary>
    Public Sub ClearMask()
        Try
            Dim i As Integer

            bMaskSelect = False
            For i = 1 To UBound(sParams)
                sParams(i).bParamInMask = False
            Next
            For i = 0 To 3
                If frmLvwListe(i)._sevList_0.Rows.Selected.Count > 0 Then
                    For Each row As Row In frmLvwListe(i)._sevList_0.Rows.Selected
                        row.Selected = False
                    Next
                End If
            Next

            gfrmMain.SetMenuOnOffline()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Function GetNoOfParamInMask() As Integer
        ' The count covers the whole array, index 0 included.
        Return sParams.Where(Function(x) x.bParamInMask).Count
    End Function
    ''' <summary>
    ''' Turns a two-state value into display text derived from the parameter name. Names ending in
    ''' On or ON give Off for 0 and On otherwise. Names without a case-sensitive "Or" after the
    ''' first character give No or Yes. IndexOf gives a 0-based position, while Mid$ and InStr use
    ''' 1-based positions.
    ''' </summary>
    Public Function ParseParamName(ByVal sName As String, ByVal sFormat As String, ByVal fValue As Short) As String
        Dim iPos As Integer
        Dim i As Integer
        Dim pos2 As Integer
        Dim iAseze As Integer = Nothing
        Dim bEndFound As Boolean = Nothing

        Dim sParamName As String = String.Empty
        Dim sPostfix As String = "On"
        If RightString(Trim(sName), 2) = sPostfix Or RightString(Trim(sName), 2) = sPostfix.ToUpper Then
            If fValue = 0 Then
                sParamName = "Off"
            Else
                sParamName = sPostfix
            End If
        Else
            iPos = sName.IndexOf("Or")
            If iPos > 0 Then
                If RightString(Trim(sName), 4) = "2Or1" Then
                    For i = iPos - 2 To 1 Step -1
                        iAseze = Asc(Mid$(sName, i, 1))
                        If iAseze >= 65 And iAseze <= 90 Then
                            Exit For
                        End If
                    Next
                    sParamName = Mid$(Trim(sName), i, Len(Trim(sName)) - i - 3)
                    If fValue = 0 Then
                        sParamName = sParamName & "1"
                    Else
                        sParamName = sParamName & "2"
                    End If
                Else
                    ' A 2Or1 elsewhere in the name is replaced with 1 for value 0 and with 2
                    ' otherwise.
                    If InStr(Trim(sName), "2Or1") Then
                        If fValue = 0 Then
                            sParamName = Replace(sName, "2Or1", "1")
                        Else
                            sParamName = Replace(sName, "2Or1", "2")
                        End If
                    Else
                        bEndFound = False
                        ' Moves to the next "Or" while the character after it is lowercase, so
                        ' only an "Or" followed by a capital, digit or other character counts.
                        ' After the first InStr, iPos holds the 1-based position. Example:
                        ' MotorOrPump leaves iPos at 6. An "Or" ending the name gives 0.
                        Do
                            If iPos > Len(Trim(sName)) - 2 Then
                                iPos = 0
                            Else
                                iAseze = Asc(Mid$(sName, iPos + 2, 1))
                                If iAseze >= 97 And iAseze <= 122 Then
                                    iPos = InStr(iPos + 1, sName, "Or")
                                Else
                                    bEndFound = True
                                End If
                            End If
                        Loop While Not bEndFound And iPos > 0
                        If iPos > 0 Then
                            If fValue = 0 Then
                                ' Value 0 takes the text after "Or": 11-6-1 = 4 characters,
                                ' "Pump".
                                sParamName = RightString(Trim(sName), Len(Trim(sName)) - iPos - 1)
                            Else
                                ' For other values, the start is the nearest capital or underscore
                                ' before "Or", stepping past an underscore. The start then moves
                                ' back over a run of capitals and, when only one character
                                ' precedes "Or", over digits too. For MotorOrPump, pos2 ends at 0
                                ' and Mid$(1, 5) gives "Motor".
                                For i = iPos - 1 To 1 Step -1
                                    iAseze = Asc(Mid$(sName, i, 1))
                                    If (iAseze >= 65 And iAseze <= 90) Or iAseze = 95 Then
                                        Exit For
                                    End If
                                Next
                                If iAseze = 95 Then
                                    i = i + 1
                                End If
                                For pos2 = i - 1 To 1 Step -1
                                    iAseze = Asc(Mid$(sName, pos2, 1))
                                    If iAseze < 65 Or iAseze > 90 Then
                                        Exit For
                                    End If
                                Next
                                If pos2 + 2 = iPos Then
                                    For pos2 = pos2 To 1 Step -1
                                        iAseze = Asc(Mid$(sName, pos2, 1))
                                        If iAseze < 48 Or iAseze > 57 Then
                                            Exit For
                                        End If
                                    Next
                                End If
                                For i = iPos + 3 To Len(Trim(sName))
                                    iAseze = Asc(Mid$(sName, i, 1))
                                    If iAseze >= 65 And iAseze <= 90 Then
                                        Exit For
                                    End If
                                Next
                                ' When no text lies between the start and "Or", the value is
                                ' formatted with sFormat instead.
                                If pos2 >= 0 And (iPos - pos2 - 1) > 0 Then
                                    sParamName = Mid$(sName, pos2 + 1, (iPos - pos2 - 1))
                                Else
                                    sParamName = Format(fValue, sFormat)
                                End If
                            End If
                        Else
                            If fValue = 0 Then
                                sParamName = "No"
                            Else
                                sParamName = "Yes"
                            End If
                        End If
                    End If
                End If
            Else
                If fValue = 0 Then
                    sParamName = "No"
                Else
                    sParamName = "Yes"
                End If
            End If
        End If
        Return sParamName
    End Function
End Module
