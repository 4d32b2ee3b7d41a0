' Finds and replaces text in the German and English columns of the flxDescription grid on
' gfrmParamDescription. Find and Replace (the buttons, or Enter in the combo boxes) walk the grid
' rows in a cycle starting at lStartRow and pass each cell to FindNextInColumns. That method tests
' the cell against the match-case and whole-word options, then either highlights the hit through
' selectText or rewrites the cell through SelectReplaceText. The fields lStartRow, lFound,
' lSearchcol and bErstmal keep the search position between clicks, so each click carries on from
' where the last one stopped. Options, direction, column choice and the recent search and replace
' strings are read from the registry on Load and written back on FormClosed.
Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions
Imports C1.Win.C1FlexGrid

''' <summary>
''' Every search handler reads and writes gfrmParamDescription.flxDescription and rebinds it to
''' gfrmParamDescription.dtDescription, so that form must be loaded while this dialog is in use.
''' </summary>
Friend Class frmFindReplaceDescription
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Registry section for the options and the recent-entry lists; the load and close handlers use
	''' it for both reading and writing.
	''' </summary>
	Private Const sSection As String = "FindAndReplaceDescription"
	''' <summary>
	''' At most this many recent entries per combo box are read on Load and written on close, under
	''' the keys SearchList0..19 and ReplaceList0..19.
	''' </summary>
	Private Const kComboMax As Short = 20
    ''' <summary>
    ''' Row where the next cyclic search begins. A hit sets it to that row, and Find then adds one
    ''' so that the next click moves past the hit.
    ''' </summary>
    Public lStartRow As Integer = 0
	''' <summary>
	''' StringComparison value chosen on Load from the match-case option, InvariantCulture or
	''' OrdinalIgnoreCase. Only the upward branch of ReplaceNext reads it.
	''' </summary>
	Dim lComparison As Integer
	''' <summary>
	''' Result code written by FindNextInColumns through its ByRef parameter: 1 means the last
	''' tested cell had no match, 2 means a hit in the column at grid index 5, and 3 means a hit in
	''' any other column.
	''' </summary>
	Dim lFound As Integer = 1
    ''' <summary>
    ''' True until the first search in both-columns mode has run. That first search sets lSearchcol
    ''' to 5, so the German cell is checked first.
    ''' </summary>
    Dim bErstmal As Boolean = True
	''' <summary>
	''' In both-columns mode, the column to check next: 5 for German, 6 for English. It alternates
	''' so that one row's German and English cells are visited before the walk moves on.
	''' </summary>
	Dim lSearchcol As Integer
	''' <summary>
	''' 0 after Find, 1 after Replace or Replace All. It decides whether a hit in the English column
	''' advances lStartRow.
	''' </summary>
	Dim lFindOrReplace As Integer

    Private Sub cmbReplace_Leave(eventSender As Object, eventArgs As EventArgs) Handles cmbReplace.Leave
        ComboAdd(cmbReplace, cmbReplace.Text)
    End Sub
    Private Sub cmbSearch_Leave(eventSender As Object, eventArgs As EventArgs) Handles cmbSearch.Leave
        ComboAdd(cmbSearch, cmbSearch.Text)
    End Sub
    ''' <summary>
    ''' Keeps a most-recent-first list. An existing equal entry is removed and reinserted at index
    ''' 0, and a new one is inserted at index 0. NUL characters are stripped first, and an empty
    ''' result is ignored, so blank registry values add nothing. The list is not capped here; only
    ''' kComboMax entries are saved on close.
    ''' </summary>
    Private Sub ComboAdd(ByRef cmb As ComboBox, sEntry As String)
        Dim x As Short, intListIndex As Boolean
        sEntry = Replace(sEntry, Chr(0), "")
        If sEntry <> "" Then
            With cmb
                intListIndex = False
                For x = 0 To cmb.Items.Count - 1
                    If cmb.Items(x).ToString = sEntry Then
                        .Items.Remove(sEntry)
                        .Items.Insert(0, sEntry)
                        intListIndex = True
                        Exit For
                    End If
                Next x
                If intListIndex = False Then
                    .Items.Insert(0, sEntry)
                End If
                .Text = sEntry
            End With
        End If
    End Sub
    ''' <summary>
    ''' Enter commits the text to the history, selects all of it so that the next typing overwrites
    ''' it, and runs Replace. KeyAscii is then set to 0 and Handled to True so that the Enter key
    ''' goes no further.
    ''' </summary>
    Private Sub cmbReplace_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles cmbReplace.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then 'Enter
            ComboAdd(cmbReplace, cmbReplace.Text)
            cmbReplace.SelectionStart = 0
            cmbReplace.SelectionLength = Len(cmbReplace.Text)
            cmdReplace_Click(cmdReplace, New System.EventArgs())
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same as the replace box, except that Enter runs Find.
    ''' </summary>
    Private Sub cmbSearch_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles cmbSearch.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then 'Enter
            ComboAdd(cmbSearch, cmbSearch.Text)
            cmbSearch.SelectionStart = 0
            cmbSearch.SelectionLength = Len(cmbSearch.Text)
            cmdFind_Click(cmdFind, New System.EventArgs())
            KeyAscii = 0
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Has an empty body, so connection status changes have no effect on this dialog.
    ''' </summary>
    Public Sub ConnectionStatusChange(eStatus As Kommunikation.eCommStatus, Optional lParamChangeNumber As Integer = 0,
                                      Optional bParamChangeApply As Boolean = False)
        ' --- Do your own custom code here ---
    End Sub

    'SetLanguageText - UniDesk method to set language-specific text
    Public Sub SetLanguageText()
        ' --- Do your own custom code here ---

        SetFormFont(Me, "")

    End Sub

    Private Sub cmdClose_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

    ''' <summary>
    ''' Wraps the escaped word in \b anchors, so regex metacharacters in the search text match
    ''' literally. Case is ignored unless Match case is ticked. For example, "Motor" matches "the
    ''' Motor runs" but not "Motors".
    ''' </summary>
    Private Function ContainsWord(ByVal input As String, word As String) As Boolean
        Return Regex.IsMatch(input, String.Format("\b{0}\b", Regex.Escape(word)),
                             If(chkMatchCase.Checked, RegexOptions.None, RegexOptions.IgnoreCase))
    End Function

    ''' <summary>
    ''' Highlights the first occurrence of the trimmed search text inside the cell. It acts only
    ''' when the row is at or below lStartRow, or when wrapping is on. It opens the cell editor, and
    ''' if that editor is a TextBox, sets the selection inside it to the match position and length.
    ''' Otherwise it falls back to cell selection. The grid's selection mode is changed here and
    ''' restored to ListBox on FormClosing.
    ''' </summary>
    Private Sub selectText(content As String, row As Integer, colName As Integer)
        If row >= lStartRow Or chkWrap.Checked = True Then
            gfrmParamDescription.flxDescription.Select(row, colName)
            Dim sContent As String = CStr(gfrmParamDescription.flxDescription.Item(row, gfrmParamDescription.flxDescription.Cols(colName).Index))
            gfrmParamDescription.flxDescription.StartEditing()

            If gfrmParamDescription.flxDescription.Editor IsNot Nothing Then
                Dim box As TextBox = CType(gfrmParamDescription.flxDescription.Editor, TextBox)
                
                ' Match case decides whether the offset is found with an ordinal case-sensitive or
                ' case-insensitive search. The offset is that of the first occurrence, even when
                ' the cell holds several.
                If chkMatchCase.Checked = False Then
                    box.SelectionStart = content.ToString.IndexOf(cmbSearch.Text.TrimEnd,
                                                               StringComparison.OrdinalIgnoreCase)
                Else
                    box.SelectionStart = content.ToString.IndexOf(cmbSearch.Text.TrimEnd,
                                                               StringComparison.Ordinal)
                End If

                box.SelectionLength = cmbSearch.Text.TrimEnd.Length
            Else
                gfrmParamDescription.flxDescription.SelectionMode = SelectionModeEnum.Cell
                gfrmParamDescription.flxDescription.Select(row, gfrmParamDescription.flxDescription.Cols(colName).Index)
            End If
            ' Recording the hit row makes the next Find or Replace start its cycle from here.
            lStartRow = row
        End If
    End Sub

    ''' <summary>
    ''' Replaces every occurrence of the search text in the cell, ignoring case, whatever the Match
    ''' case setting. The new text is written only when an editor opens. The replacement passes
    ''' through Regex.Replace, so $-sequences in the replace box are read as substitution tokens.
    ''' Before the write, the editor selection marks the first match.
    ''' </summary>
    Private Sub SelectReplaceText(content As String, row As Integer, colName As Integer)
        If row >= lStartRow Or chkWrap.Checked = True Then

            gfrmParamDescription.flxDescription.Select(row, colName)
            Dim sContent As String = CStr(gfrmParamDescription.flxDescription.Item(row, gfrmParamDescription.flxDescription.Cols(colName).Index))

            ' Escaping makes the trimmed search text match literally. For example, searching "a.b"
            ' with replacement "x" turns "A.B and a.b" into "x and x".
            Dim replaceText As String = Regex.Replace(sContent, Regex.Escape(cmbSearch.Text.TrimEnd), cmbReplace.Text, RegexOptions.IgnoreCase)

            gfrmParamDescription.flxDescription.StartEditing()

            If gfrmParamDescription.flxDescription.Editor IsNot Nothing Then
                Dim box As TextBox = CType(gfrmParamDescription.flxDescription.Editor, TextBox)

                box.SelectionStart = content.ToString.IndexOf(cmbSearch.Text.TrimEnd,
                                                         StringComparison.OrdinalIgnoreCase)
                box.SelectionLength = cmbSearch.Text.TrimEnd.Length

                gfrmParamDescription.flxDescription.Item(row, gfrmParamDescription.flxDescription.Cols(colName).Index) =
                    replaceText

                ' Rebinds the grid to dtDescription right after the cell is written.
                gfrmParamDescription.flxDescription.DataSource = gfrmParamDescription.dtDescription
            End If
            lStartRow = row
        End If
    End Sub

    ''' <summary>
    ''' Tests one cell against the current options. On a visible match it finds or replaces
    ''' (FindOrReplace 0 or 1) and reports the column through lFound.
    ''' </summary>
    Private Sub FindNextInColumns(content As String, row As Integer, colName As Integer, ByRef lFound As Integer,
                                  FindOrReplace As Integer)
        If content <> "" Then
            If chkFindWhole.Checked = False Then
                If chkMatchCase.Checked = False Then
                    If content.ToString.IndexOf(cmbSearch.Text.TrimEnd, StringComparison.OrdinalIgnoreCase) > -1 Then

                        If gfrmParamDescription.flxDescription.Rows(row).IsVisible Then

                            If FindOrReplace = 0 Then
                                selectText(content, row, colName)
                            End If
                            If FindOrReplace = 1 Then
                                SelectReplaceText(content, row, colName)
                            End If

                            ' The code is chosen by grid column index, not by name. Callers check
                            ' for 2 after the German cell and for 3 after the English cell.
                            If colName = 5 Then
                                lFound = 2
                            Else
                                lFound = 3
                            End If

                        Else
                            ' Row is not visible
                        End If
                    Else
                        lFound = 1
                    End If
                Else
                    If content.ToString.IndexOf(cmbSearch.Text.TrimEnd, StringComparison.Ordinal) > -1 Then

                        If gfrmParamDescription.flxDescription.Rows(row).IsVisible Then

                            If FindOrReplace = 0 Then
                                selectText(content, row, colName)
                            End If
                            If FindOrReplace = 1 Then
                                SelectReplaceText(content, row, colName)
                            End If

                            If colName = 5 Then
                                lFound = 2
                            Else
                                lFound = 3
                            End If

                        Else
                            ' Row is not visible
                        End If
                    Else
                        lFound = 1
                    End If
                End If
            Else
                If ContainsWord(content, cmbSearch.Text.TrimEnd) Then
                    If gfrmParamDescription.flxDescription.Rows(row).IsVisible Then

                        If FindOrReplace = 0 Then
                            selectText(content, row, colName)
                        End If
                        If FindOrReplace = 1 Then
                            SelectReplaceText(content, row, colName)
                        End If

                        If colName = 5 Then
                            lFound = 2
                        Else
                            lFound = 3
                        End If

                    Else
                        ' Row is not visible
                    End If
                Else
                    lFound = 1
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks Rows.Count - 1 rows cyclically. With lStartRow &gt;= 2 the first row checked is
    ''' lStartRow itself. For example, with Count 10 and lStartRow 4, rows 4..9 are checked, then
    ''' 0..2. With lStartRow below 2 the walk is rows 2..9 and then 0. lFound is reset to 1 for each
    ''' row, so an empty or hidden cell counts as no match. The walk stops at the first hit.
    ''' </summary>
    Private Sub FindNext()
        Dim row As Integer
        Dim ctrl As Control = gfrmParamDescription.flxDescription.Editor
        Dim NextIndex As Integer, index As Integer = 0

        Dim c As Integer = gfrmParamDescription.flxDescription.Rows.Count

        For row = 2 To c
            Dim content As Object = Nothing
            lFound = 1
            If lStartRow >= 2 Then
                NextIndex = ((lStartRow) + row - 2) Mod gfrmParamDescription.flxDescription.Rows.Count
            Else
                NextIndex = (lStartRow + row) Mod gfrmParamDescription.flxDescription.Rows.Count
            End If


            If _optCol_1.Checked = True Then
                content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index)
                FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index, lFound,
                                  0)
                ' After a single-column hit, lStartRow (just set to the hit row by selectText)
                ' moves one row on, so the next Find starts below the hit.
                If lFound = 2 Then
                    If lFindOrReplace = 0 Then
                        lStartRow = lStartRow + 1
                    End If
                    Exit For
                End If
            End If

            If _optCol_0.Checked = True Then
                content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index)
                FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index, lFound,
                                  0)
                If lFound = 3 Then
                    If lFindOrReplace = 0 Then
                        lStartRow = lStartRow + 1
                    End If
                    Exit For
                End If
            End If

            If _optCol_2.Checked = True Then
                ' On the first both-columns search, the German cell of the starting row is tested
                ' once here and then again by the lSearchcol = 5 branch below.
                If bErstmal = True Then
                    content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index)
                    FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index, lFound,
                                      0)
                    bErstmal = False
                    lSearchcol = 5
                End If

                If lSearchcol = 5 Then
                    content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index)
                    FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index, lFound,
                                      0)
                    ' A German hit switches to English and stops without advancing lStartRow. The
                    ' next Find then restarts on the same row and checks its English cell. A miss
                    ' switches to English within this same iteration.
                    If lFound = 2 Then
                        lSearchcol = 6
                        Exit For
                    ElseIf lFound = 1 Then
                        lSearchcol = 6
                    End If
                End If

                If lSearchcol = 6 Then
                    content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index)
                    FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index, lFound,
                                      0)
                    ' An English hit completes the row, so lStartRow advances and the column
                    ' returns to German. A miss also returns to German before the loop moves to
                    ' the next row.
                    If lFound = 3 Then
                        If lFindOrReplace = 0 Then
                            lStartRow = lStartRow + 1
                        End If
                        lSearchcol = 5
                        Exit For
                    ElseIf lFound = 1 Then
                        lSearchcol = 5
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub cmdFind_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdFind.Click
		lFindOrReplace = 0
		FindNext()
	End Sub

    ''' <summary>
    ''' Steps lStartRow back one row so that the row Find last reported is tested first. For
    ''' example, a hit at row 7 leaves lStartRow at 8, and Replace starts again at 7. After a German
    ''' hit in both-columns mode, lStartRow already points at the row whose English cell is pending,
    ''' so it stays as it is. Unlike FindNext, this loop does not reset lFound per row.
    ''' </summary>
    Private Sub ReplaceInColumns()
        Dim row As Integer
        Dim ctrl As Control = gfrmParamDescription.flxDescription.Editor
        Dim NextIndex As Integer, index As Integer = 0

        If (lSearchcol = 6) And (lFound = 2) And (_optCol_2.Checked = True) Then
            lStartRow = lStartRow
        Else
            lStartRow = lStartRow - 1
        End If

        For row = 2 To gfrmParamDescription.flxDescription.Rows.Count
            Dim content As Object = Nothing
            If lStartRow >= 2 Then
                NextIndex = ((lStartRow) + row - 2) Mod gfrmParamDescription.flxDescription.Rows.Count
            Else
                NextIndex = (lStartRow + row) Mod gfrmParamDescription.flxDescription.Rows.Count
            End If

            ' Indices 0 and 1, which the cyclic formula can produce, are never tested or replaced.
            If NextIndex > 1 Then
                If _optCol_1.Checked = True Then
                    content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index)
                    FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index, lFound,
                                      1)
                    ' After a replacement lStartRow points one past the row. The next Replace
                    ' steps back onto it, and since the row no longer holds the search text, the
                    ' search moves on to the next matching row.
                    If lFound = 2 Then
                        lStartRow = lStartRow + 1
                        Exit For
                    End If
                End If

                If _optCol_0.Checked = True Then
                    content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index)
                    FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index, lFound,
                                      1)
                    If lFound = 3 Then
                        lStartRow = lStartRow + 1
                        Exit For
                    End If
                End If

                If _optCol_2.Checked = True Then
                    If bErstmal = True Then
                        content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index)
                        FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index,
                                          lFound,
                                          1)
                        bErstmal = False
                        lSearchcol = 5
                    End If

                    If lSearchcol = 5 Then
                        content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index)
                        FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index,
                                          lFound,
                                          1)
                        If lFound = 2 Then
                            lSearchcol = 6
                            Exit For
                        ElseIf lFound = 1 Then
                            lSearchcol = 6
                        End If
                    End If

                    If lSearchcol = 6 Then
                        content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index)
                        FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index,
                                          lFound,
                                          1)
                        If lFound = 3 Then
                            ' lFindOrReplace is 1 on this path from cmdReplace_Click, so lStartRow
                            ' is not advanced here. Only lSearchcol moves back to German.
                            If lFindOrReplace = 0 Then
                                lStartRow = lStartRow + 1
                            End If
                            lSearchcol = 5
                            Exit For
                        ElseIf lFound = 1 Then
                            lSearchcol = 5
                        End If
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces the first matching visible cell in the named column, searching downward or upward
    ''' according to the direction buttons. It hands the cell to SelectReplaceText and stops. Whole
    ''' word uses ContainsWord, and otherwise a substring test is used.
    ''' </summary>
    Private Sub ReplaceNext(colName As String)

        Dim row As Integer
        Dim NextIndex As Integer, index As Integer = 0
        Dim ctrl As Control = gfrmParamDescription.flxDescription.Editor
        If _optDir_1.Checked Then 'Down
            For row = 2 To gfrmParamDescription.flxDescription.Rows.Count
                If lStartRow > 2 Then
                    NextIndex = (lStartRow) Mod gfrmParamDescription.flxDescription.Rows.Count
                Else
                    NextIndex = ((lStartRow) + row) Mod gfrmParamDescription.flxDescription.Rows.Count
                End If

                Dim content As Object = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols(colName).Index)

                If Not content = "" Then
                    If chkFindWhole.Checked = False Then
                        If content.ToString.IndexOf(cmbSearch.Text.TrimEnd, StringComparison.OrdinalIgnoreCase) > -1 Then
                            If gfrmParamDescription.flxDescription.Rows(NextIndex).IsVisible Then
                                SelectReplaceText(CStr(content), NextIndex, colName)
                                Exit Sub
                            End If
                        End If
                    Else
                        If ContainsWord(content, cmbSearch.Text.TrimEnd) Then
                            If gfrmParamDescription.flxDescription.Rows(NextIndex).IsVisible Then
                                SelectReplaceText(CStr(content), NextIndex, colName)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            Next row
        ElseIf _optDir_0.Checked Then 'Up
            For row = 2 To gfrmParamDescription.flxDescription.Rows.Count
                ' Walks upward from two rows above lStartRow. For example, lStartRow 9 gives 7,
                ' then 6, and so on. The substring branch below tests only positions whose value
                ' is above 1, and compares with lComparison.
                NextIndex = ((lStartRow) - row) Mod gfrmParamDescription.flxDescription.Rows.Count
                Dim content As Object = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols(colName).Index)


                If Not content = "" Then
                    If chkFindWhole.Checked = False Then
                        If (lStartRow - row) Mod gfrmParamDescription.flxDescription.Rows.Count > 1 Then
                            If content.ToString.IndexOf(cmbSearch.Text.TrimEnd, lComparison) > -1 Then
                                If gfrmParamDescription.flxDescription.Rows(NextIndex).IsVisible Then
                                    SelectReplaceText(CStr(content), NextIndex, colName)
                                    Exit For
                                End If
                            End If
                        End If
                    Else
                        If ContainsWord(content, cmbSearch.Text.TrimEnd) Then
                            If gfrmParamDescription.flxDescription.Rows(NextIndex).IsVisible Then
                                SelectReplaceText(CStr(content), NextIndex, colName)
                                Exit For
                            End If
                        End If
                    End If
                End If
            Next row
        End If
    End Sub

    Private Sub cmdReplace_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdReplace.Click
		lFindOrReplace = 1
		ReplaceInColumns()
	End Sub

    ''' <summary>
    ''' Replaces the search text in every visible row of one column that contains it
    ''' (case-insensitive substring test), visiting rows 2..Count-1 and then row 0. The Whole word
    ''' and Match case options are not used here. lStartRow ends on the last row changed, and the
    ''' grid is rebound after each row.
    ''' </summary>
    Private Sub ReplaceAll(colName As String)
        Dim row As Integer, index As Integer
        Dim ctrl As Control = gfrmParamDescription.flxDescription.Editor
        Dim content As String
        lStartRow = 0

        For row = 2 To gfrmParamDescription.flxDescription.Rows.Count
            index = (row) Mod gfrmParamDescription.flxDescription.Rows.Count
            Dim sContent As Object = gfrmParamDescription.flxDescription.Item(index, gfrmParamDescription.flxDescription.Cols(colName).Index)

            If Not sContent = "" Then
                If sContent.ToString.IndexOf(cmbSearch.Text.TrimEnd, StringComparison.OrdinalIgnoreCase) > -1 Then
                    If gfrmParamDescription.flxDescription.Rows(index).IsVisible Then
                        gfrmParamDescription.flxDescription.Select(index, gfrmParamDescription.flxDescription.Cols(colName).Index)
                        content = gfrmParamDescription.flxDescription.Item(index, gfrmParamDescription.flxDescription.Cols(colName).Index)

                        Dim replaceText As String = Regex.Replace(content, Regex.Escape(cmbSearch.Text.TrimEnd), cmbReplace.Text,
                                                                  RegexOptions.IgnoreCase)

                        gfrmParamDescription.flxDescription.StartEditing()

                        If gfrmParamDescription.flxDescription.Editor IsNot Nothing Then
                            Dim box As TextBox = CType(gfrmParamDescription.flxDescription.Editor, TextBox)
                            box.SelectionStart = sContent.ToString.IndexOf(cmbSearch.Text.TrimEnd,
                                                                           StringComparison.OrdinalIgnoreCase)
                            ' The selection length uses the untrimmed search text, while the match
                            ' offset uses the trimmed text.
                            box.SelectionLength = cmbSearch.Text.Length

                            gfrmParamDescription.flxDescription.Item(index,
                                                                     gfrmParamDescription.flxDescription.Cols( _
                                                                         colName).Index) = replaceText
                        End If
                        lStartRow = index
                    End If
                End If
            End If
            gfrmParamDescription.flxDescription.DataSource = gfrmParamDescription.dtDescription
        Next
    End Sub

    ''' <summary>
    ''' For a single column, the work goes to ReplaceAll. For both columns, every row's German and
    ''' then English cell goes through FindNextInColumns in replace mode, so this path does apply
    ''' the Whole word and Match case options to the match test. lStartRow restarts at 0, and each
    ''' hit raises it to that row, which lets later rows pass SelectReplaceText's row check.
    ''' </summary>
    Private Sub cmdReplaceAll_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdReplaceAll.Click
        lFindOrReplace = 1
        If _optCol_1.Checked = True Then
            ReplaceAll("German")
        End If

        If _optCol_0.Checked = True Then
            ReplaceAll("English")
        End If

        If _optCol_2.Checked = True Then
            lStartRow = 0
            Dim row As Integer
            Dim ctrl As Control = gfrmParamDescription.flxDescription.Editor
            Dim NextIndex As Integer, index As Integer = 0

            For row = 2 To gfrmParamDescription.flxDescription.Rows.Count
                Dim content As Object = Nothing
                NextIndex = row Mod gfrmParamDescription.flxDescription.Rows.Count

                content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index)
                FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("German").Index, lFound,
                                  1)

                content = gfrmParamDescription.flxDescription.Item(NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index)
                FindNextInColumns(content, NextIndex, gfrmParamDescription.flxDescription.Cols("English").Index, lFound,
                                  1)
            Next
        End If
    End Sub

    Private Sub tmrTopMost_Tick(eventSender As Object, eventArgs As EventArgs) Handles tmrTopMost.Tick
    End Sub

    ''' <summary>
    ''' The form position is restored and kept on a monitor. The optDir array is then built from the
    ''' controls _optdir_0, _optdir_1 and so on, until a name is not found. This must happen before
    ''' the direction option is applied through optDir(0) and optDir(1).
    ''' </summary>
    Private Sub frmFindReplaceDescription_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Dim bSearchDown As Boolean
		Dim i As Short
        Dim lColChoice As Integer
		Dim oOptDir As RadioButton

        Left = GetRegistry("PositionNET\FindAndReplaceDescription", "Left", Left)
        Top = GetRegistry("PositionNET\FindAndReplaceDescription", "Top", Top)

        Call FormInMonitor(Me)

		i = 0
		oOptDir = Nothing
		Do
            oOptDir = ReflectionInfo.GetControlByName("_optdir_" & CStr(i), Me)
			If Not IsNothing(oOptDir) Then
				optDir.SetIndex(oOptDir, i)
				i = i + 1
			Else
				Exit Do
			End If
		Loop 
		
		SetLanguageText()


        ' The start row is taken two rows above the grid's selected row. For example, RowSel 6
        ' gives lStartRow 4, which FindNext then tests first. RowSel 0 or 1 gives 0.
        If gfrmParamDescription.flxDescription.RowSel >= 2 Then
            lStartRow = gfrmParamDescription.flxDescription.RowSel - 2
        Else
            lStartRow = 0
        End If

		chkFindWhole.CheckState = GetRegistry(sSection, "FindWholeWord", CheckState.Unchecked)
		chkMatchCase.CheckState = GetRegistry(sSection, "MatchCase", CheckState.Unchecked)
		chkWrap.CheckState = GetRegistry(sSection, "Wrap", CheckState.Checked)
		If chkMatchCase.Checked Then
			lComparison = StringComparison.InvariantCulture
		Else
            lComparison = StringComparison.OrdinalIgnoreCase
		End If
        bSearchDown = GetRegistry(sSection, "SearchDir", True)
        ' Direction is stored as a Boolean: True selects optDir(1), the downward search. An upward
        ' search also resets lStartRow to 0.
        If bSearchDown Then
			optDir(1).Checked = True
		Else
			optDir(0).Checked = True
			lStartRow = 0
		End If
        ' The stored value 0 selects English, 1 selects German, and any other value selects both
        ' columns.
        lColChoice = GetRegistry(sSection, "ColName", 0)
        If lColChoice = 0 Then
            _optCol_0.Checked = True
        ElseIf lColChoice = 1 Then
            _optCol_1.Checked = True
        Else
            _optCol_2.Checked = True
        End If
        
        ' Entries are read from the highest index down to 0, and each ComboAdd inserts at the top.
        ' As a result SearchList0 ends up first, matching the order saved on close.
        For i = kComboMax - 1 To 0 Step -1
            ComboAdd(cmbSearch, GetRegistry(sSection, "SearchList" & CStr(i), ""))
            ComboAdd(cmbReplace, GetRegistry(sSection, "ReplaceList" & CStr(i), ""))
        Next
        ' When no history exists, the search box is seeded with the English text of the grid's
        ' first selected row.
        If cmbSearch.Items.Count = 0 AndAlso gfrmParamDescription.flxDescription.Rows.Selected.Count > 0 Then
            Dim selected As String

            selected = gfrmParamDescription.flxDescription.Rows.Selected(0).Item("English")
            ComboAdd(cmbSearch, selected)
        End If
    End Sub

    ''' <summary>
    ''' Saves the option states, the direction as a Boolean, the column choice as 0 (English), 1
    ''' (German) or 2 (both), and up to kComboMax entries from each list, starting with the most
    ''' recent at index 0.
    ''' </summary>
    Private Sub frmFindReplaceDescription_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
		Dim i As Short
		SetRegistry(sSection, "FindWholeWord", chkFindWhole.CheckState)
		SetRegistry(sSection, "MatchCase", chkMatchCase.CheckState)
		SetRegistry(sSection, "Wrap", chkWrap.CheckState)
		SetRegistry(sSection, "SearchDir", optDir(1).Checked)
		If _optCol_0.Checked Then SetRegistry(sSection, "ColName", 0)
		If _optCol_1.Checked Then SetRegistry(sSection, "ColName", 1)
		If _optCol_2.Checked Then SetRegistry(sSection, "ColName", 2)
		For i = 0 To kComboMax - 1
			If i < cmbSearch.Items.Count Then SetRegistry(sSection, "SearchList" & CStr(i), cmbSearch.Items.Item(i))
			If i < cmbReplace.Items.Count Then SetRegistry(sSection, "ReplaceList" & CStr(i), cmbReplace.Items.Item(i))
		Next
	End Sub

	''' <summary>
	''' Escape closes the dialog. All other keys pass through unchanged.
	''' </summary>
	Private Sub frmFindReplaceDescription_KeyPress(sender As Object, eventArgs As KeyPressEventArgs) Handles Me.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		If KeyAscii = 27 Then Me.Close() 'Escape key
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

    ''' <summary>
    ''' The form position is saved under sSection. The grid goes back to ListBox selection, which
    ''' selectText may have switched to Cell.
    ''' </summary>
    Private Sub frmFindReplaceDescription_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
		IniSavePos(Me, sSection)
        gfrmParamDescription.flxDescription.SelectionMode = SelectionModeEnum.ListBox
    End Sub

End Class
