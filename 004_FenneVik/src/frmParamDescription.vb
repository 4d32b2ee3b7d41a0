' Loads the Params and Description tables of a shared SQLite database into two DataTables, shows
' them in two FlexGrids, and lets the user link parameters to descriptions by ID, edit German and
' English description text, add parameters from the loaded version, from ._pp files or from a CSV
' file, and write everything back. OpenDataBase fills the tables through adapters with command
' builders and builds sDescriptionDict, an ID-to-text cache that the edit, import and delete paths
' update alongside dtDescription so the display-only Description column of dtParams can be
' refilled quickly. RowChanged, RowDeleted and TableNewRow handlers on both tables raise
' bTablesChanged and enable Save. UpdateDatabase pushes both tables through their adapters and
' raises a revision counter. A user named "techeditor" gets a reduced view with the parameter
' panel hidden and the import and edit buttons disabled. Closing asks whether to save pending
' changes.
Imports System.ComponentModel
Imports System.Data.SQLite
Imports C1.Win.C1FlexGrid
Imports System.Text.Encoding

Friend Class frmParamDescription
    ''' <summary>
    ''' Key used for the saved window position, the column widths in the registry and the window
    ''' lock.
    ''' </summary>
    Private Const sSection As String = "ParamDescription"

    ''' <summary>
    ''' Filter rows attached to the grids and created only once. They occupy grid row 1, so data
    ''' rows start at row 2, below the header row 0 and the filter row.
    ''' </summary>
    Private flxParamsFilter As cFilterRow
    Private flxDescriptionFilter As cFilterRow
    ''' <summary>
    ''' The adapters are replaced in OpenDataBase. The command builders created there give them the
    ''' update commands that UpdateDatabase relies on.
    ''' </summary>
    Private daSequence As New SQLiteDataAdapter
    Private daDescription As New SQLiteDataAdapter
    Private daParams As New SQLiteDataAdapter
    ''' <summary>
    ''' Filled from sqlite_sequence. Its first row is read as the Params counter and its second as
    ''' the Description counter, so the code depends on that row order.
    ''' </summary>
    Private dtSequence As New DataTable("Sequence")
    ''' <summary>
    ''' Bound to flxDescription. Unlike the other two tables it is Public.
    ''' </summary>
    Public dtDescription As New DataTable("Description")
    Private dtParams As New DataTable("Params")
    Private bFormLoaded As Boolean
    Private bTechnicalEditor As Boolean
    ''' <summary>
    ''' Set by any row change or new row and cleared after a save. It drives the save prompt on
    ''' closing and the pre-copy save.
    ''' </summary>
    Private bTablesChanged As Boolean = False
    ''' <summary>
    ''' Set when OpenDataBase had to normalize loaded text. LoadFlexGrid then keeps Save enabled so
    ''' the corrections can be written.
    ''' </summary>
    Private bTablesCorrected As Boolean = False
    ''' <summary>
    ''' Revision value read from the shared database at load. Each save increments it and writes it
    ''' back, but only when the Revision column exists.
    ''' </summary>
    Private lRevision As UInt32
    Private bRevisionExists As Boolean = False
    ''' <summary>
    ''' Cell text captured in StartEdit. AfterEdit compares against it so that an edit which leaves
    ''' the text unchanged does no work.
    ''' </summary>
    Private sEditText As String
    Private sUserName As String
    ''' <summary>
    ''' A nonzero value means the window is currently locked by LockUnlockWindow.
    ''' </summary>
    Private hLockClient As Integer
    Private Const bConvertUTF8 As Boolean = False
    ''' <summary>
    ''' Cache of description texts keyed by Description.ID. It must contain every ID that parameters
    ''' are linked to, because several handlers index it directly.
    ''' </summary>
    Private sDescriptionDict As New Dictionary(Of Integer, DescriptionStruct)

    ''' <summary>
    ''' Value type. Changing a cached entry therefore needs the remove, modify and re-add sequence
    ''' used in flx_AfterEdit.
    ''' </summary>
    Private Structure DescriptionStruct
        Dim sGerman As String
        Dim sEnglish As String
    End Structure

    ''' <summary>
    ''' Order matters here. LoadFlexGrid binds the grids and sets bTechnicalEditor, LoadIniValues
    ''' then needs the generated columns to exist, and SetOptions reads bTechnicalEditor.
    ''' </summary>
    Private Sub frmParamDescription_Load(sender As Object, e As EventArgs) Handles Me.Load
        Cursor.Current = Cursors.WaitCursor
        Files.IniLoadPos(Me, sSection)
        LoadFlexGrid()
        LoadIniValues()
        SetLanguageText()
        SetOptions()
        ' Set last so flxParams_SelChange ignores selection events raised while the grids are
        ' being bound.
        bFormLoaded = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LoadFlexGrid()
        ' The database user name is set before the database is opened. It is cleared again when
        ' the form closes.
        SetParamsDatabaseUserName(GetUserName())
        OpenDataBase()

        'Description
        With flxDescription
            ' Columns are generated from the table schema, so the column names used below must
            ' match the database columns.
            .AutoGenerateColumns = True
            .DataSource = dtDescription
            .Cols(0).Visible = False
            'change displaytext
            .Cols("Check").DataType = GetType(Boolean)
            .Cols("ID").Caption = "DescriptionID"
            .Cols("Name").AllowEditing = False
            .Cols("Number").AllowEditing = False
            .Cols("German").AllowEditing = True
            .Cols("English").AllowEditing = True
            ' LastUser is optional. It is only configured, and later stamped by the change
            ' handlers, when the database has that column.
            If dtDescription.Columns.Contains("LastUser") Then .Cols("LastUser").AllowEditing = False
            .ExtendLastCol = True
            .ShowSortPosition = ShowSortPositionEnum.None
            .ShowCellLabels = True
            .SelectionMode = SelectionModeEnum.ListBox

            .Styles.Focus.BackColor = .Styles.Highlight.BackColor
            .Styles.Focus.ForeColor = .Styles.Highlight.ForeColor
            .Styles.Focus.Trimming = StringTrimming.EllipsisCharacter
            .Styles.Highlight.Trimming = StringTrimming.EllipsisCharacter
            .Styles.Normal.Trimming = StringTrimming.EllipsisCharacter
            .Styles.Editor.BackColor = SystemColors.Window
            .Styles.Editor.ForeColor = SystemColors.WindowText

            'Set the default size of the row
            .Rows.DefaultSize = -1

            .Styles.Add("NoEdit").ForeColor = Drawing.SystemColors.GrayText

            .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw

            .AutoSearch = AutoSearchEnum.FromCursor
        End With

        If flxDescriptionFilter Is Nothing Then
            ' Filter row placed at grid row 1. This is why the edit handlers test e.Row > 1 and
            ' the panel counts subtract 2.
            flxDescriptionFilter = New cFilterRow(flxDescription, 1, C1.Win.C1FlexGrid.SortFlags.Descending)
            flxDescriptionFilter.Visible = True
        End If

        'Params
        With flxParams
            .AutoGenerateColumns = True
            .DataSource = dtParams
            .Cols(0).Visible = False
            'change displaytext
            .Cols("ID").AllowEditing = False
            .Cols("Number").AllowEditing = False
            .Cols("Name").AllowEditing = False
            .Cols("System").AllowEditing = False
            .Cols("DescriptionID").AllowEditing = True
            .Cols("Description").AllowEditing = False
            .ExtendLastCol = True
            .ShowSortPosition = ShowSortPositionEnum.None
            .ShowCellLabels = True
            .SelectionMode = SelectionModeEnum.ListBox

            .Styles.Focus.BackColor = .Styles.Highlight.BackColor
            .Styles.Focus.ForeColor = .Styles.Highlight.ForeColor
            .Styles.Editor.BackColor = SystemColors.Window
            .Styles.Editor.ForeColor = SystemColors.WindowText

            'Set the default size of the row
            .Rows.DefaultSize = -1

        End With

        If flxParamsFilter Is Nothing Then
            flxParamsFilter = New cFilterRow(flxParams, 1, C1.Win.C1FlexGrid.SortFlags.Descending)
            flxParamsFilter.Visible = True
        End If

        ' True recounts the used, cross-referenced and reviewed totals. Later edits only refresh
        ' the row totals.
        UpdateParamsText(True)
        ' Fills the in-memory Description column of each linked parameter. These writes fire
        ' RowChanged and set bTablesChanged.
        AddReferencesToGrid()

        ' Resets the change flag raised by the writes above and by the normalization in
        ' OpenDataBase. Save stays enabled only if loaded text really had to be corrected.
        If bTablesCorrected Then
            bTablesChanged = True
            cmdSave.Enabled = True
        Else
            bTablesChanged = False
            cmdSave.Enabled = False
        End If

        sUserName = GetUserName()
        ' The technical editor works on descriptions only: the ID column and parameter panel are
        ' hidden, and the review checkbox becomes editable.
        If sUserName = "techeditor" Then bTechnicalEditor = True Else bTechnicalEditor = False
        If bTechnicalEditor Then
            panParams.Visible = False
            flxDescription.Cols("ID").Visible = False
            flxDescription.Cols("Check").AllowEditing = True
        Else
            flxDescription.Cols("Check").AllowEditing = False
        End If
        ' Revision tracking is used only when the shared database has a Revision column in
        ' ActiveUserName. Otherwise GetRevision and UpdateRevision do nothing.
        If CheckColumnExists("\\fileserver.example\share\FenneVik2000\Hilfe\Params.sqlite", "ActiveUserName", "Revision") Then
            bRevisionExists = True
            GetRevision()
        End If
    End Sub

    Private Sub OpenDataBase()
        ' The UNC path is turned into forward slashes for the SQLite connection string. Reading
        ' rows 0 and 1 throws if sqlite_sequence has fewer than two rows.
        daSequence = New SQLiteDataAdapter("Select * from sqlite_sequence", "Data Source='" & Replace("\\fileserver.example\share\FenneVik2000\Hilfe\Params.sqlite", "\", "/") & "'")
        daSequence.Fill(dtSequence)
        Dim lParamsID As Integer = dtSequence.Rows(0).Item(1)       'last used Params.ID
        Dim lDescriptionID As Integer = dtSequence.Rows(1).Item(1)  'last used Description.ID

        'Description
        daDescription = New SQLiteDataAdapter("Select * from Description", "Data Source='" & Replace("\\fileserver.example\share\FenneVik2000\Hilfe\Params.sqlite", "\", "/") & "'")
        daDescription.Fill(dtDescription)
        ' Seeds AutoIncrement one above the last ID the database handed out, so new rows get the
        ' IDs the database would assign next. For example, a last Description ID of 250 gives 251
        ' for the first added row. New IDs are copied into Params.DescriptionID before saving, so
        ' they must match.
        dtDescription.PrimaryKey = New DataColumn() {dtDescription.Columns("ID")}
        dtDescription.Columns("ID").AutoIncrement = True
        dtDescription.Columns("ID").AutoIncrementSeed = lDescriptionID + 1
        dtDescription.Columns("ID").Unique = True
        dtDescription.CaseSensitive = True
        ' Marks the loaded rows Unchanged so that only later edits are sent by Update.
        dtDescription.AcceptChanges()
        ' The builder generates INSERT, UPDATE and DELETE commands for daDescription from its
        ' SELECT.
        Dim oDescriptionBuilder As Object = New SQLiteCommandBuilder(daDescription)

        'Params
        daParams = New SQLiteDataAdapter("Select * from Params", "Data Source='" & Replace("\\fileserver.example\share\FenneVik2000\Hilfe\Params.sqlite", "\", "/") & "'")
        daParams.Fill(dtParams)
        dtParams.PrimaryKey = New DataColumn() {dtParams.Columns("ID")}
        dtParams.Columns("ID").AutoIncrement = True
        dtParams.Columns("ID").AutoIncrementSeed = lParamsID + 1
        dtParams.Columns("ID").Unique = True
        ' Display-only column filled from the description cache. It is not part of the SELECT, so
        ' the generated commands do not write it.
        dtParams.Columns.Add("Description", GetType(String))
        dtParams.CaseSensitive = True
        dtParams.AcceptChanges()
        Dim oParamsBuilder As Object = New SQLiteCommandBuilder(daParams)

        ' Handlers are attached before the normalization loop, so corrected rows are stamped and
        ' flagged like user edits.
        AddHandler dtDescription.RowChanged, AddressOf DataTableChangeEvent
        AddHandler dtDescription.RowDeleted, AddressOf DataTableChangeEvent
        AddHandler dtDescription.TableNewRow, AddressOf DataTableNewRowEvent
        AddHandler dtParams.RowChanged, AddressOf DataTableChangeEvent
        AddHandler dtParams.RowDeleted, AddressOf DataTableChangeEvent
        AddHandler dtParams.TableNewRow, AddressOf DataTableNewRowEvent

        ' Normalizes each text: line breaks become spaces, then the text is trimmed. For example,
        ' "  Max speed\r\nlimit " becomes "  Max speed limit " and then "Max speed limit". The
        ' corrected value is written into the row and cached.
        For Each dr As DataRow In dtDescription.Rows
            Dim sd As New DescriptionStruct
            If IsDBNull(dr("German")) Then
                sd.sGerman = ""
            Else
                Dim bReplaced As Boolean = False
                sd.sGerman = dr("German")
                If sd.sGerman.Contains(vbNewLine) Then
                    sd.sGerman = Replace(sd.sGerman, vbNewLine, " ")
                    dr("German") = sd.sGerman
                    bTablesCorrected = True
                End If
                If sd.sGerman <> Trim(sd.sGerman) Then
                    sd.sGerman = Trim(sd.sGerman)
                    dr("German") = sd.sGerman
                    bTablesCorrected = True
                End If
            End If
            If IsDBNull(dr("English")) Then
                sd.sEnglish = ""
            Else
                sd.sEnglish = dr("English")
                If sd.sEnglish.Contains(vbNewLine) Then
                    sd.sEnglish = Replace(sd.sEnglish, vbNewLine, " ")
                    dr("English") = sd.sEnglish
                    bTablesCorrected = True
                End If
                If sd.sEnglish <> Trim(sd.sEnglish) Then
                    sd.sEnglish = Trim(sd.sEnglish)
                    dr("English") = sd.sEnglish
                    bTablesCorrected = True
                End If
            End If
            ' ID is the primary key, so each key is added once. NULL texts are cached as empty
            ' strings.
            sDescriptionDict.Add(dr("ID"), sd)
        Next
    End Sub

    ''' <summary>
    ''' Skips the header row, and rows whose DescriptionID is empty or unknown. The English text is
    ''' always used, passed through ReplaceDescription with the parameter's name.
    ''' </summary>
    Private Sub AddReferencesToGrid()
        With flxParams
            .BeginUpdate()
            For Each r As Row In .Rows
                If r.Index > 0 AndAlso Not r("DescriptionID") Is Nothing AndAlso Not r("DescriptionID") Is DBNull.Value AndAlso sDescriptionDict.ContainsKey(r("DescriptionID")) Then
                    r.Item("Description") = ReplaceDescription(sDescriptionDict(r("DescriptionID")).sEnglish, r("Name"))
                End If
            Next
            .EndUpdate()
        End With
    End Sub

    Public Sub SetLanguageText()
        SetFormFont(Me, "")
    End Sub

    ''' <summary>
    ''' The status arguments are not used. Any connection change just re-evaluates which buttons are
    ''' enabled.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        SetOptions()
    End Sub

    ''' <summary>
    ''' The position is saved only while unlocked. The lock is released after the widths are saved
    ''' and the database user name is cleared.
    ''' </summary>
    Private Sub frmParamDescription_Closed(sender As Object, e As EventArgs) Handles Me.FormClosed
        If hLockClient = 0 Then Files.IniSavePos(Me, sSection)
        SaveIniValues()
        daDescription.Dispose()
        daParams.Dispose()
        SetParamsDatabaseUserName("")
        If hLockClient <> 0 Then LockUnlock()
    End Sub

    ''' <summary>
    ''' Each column width comes from the registry, defaulting to 55. An exception ends the loop and
    ''' leaves the remaining columns at their current widths.
    ''' </summary>
    Private Sub LoadIniValues()
        Dim i As Integer

        Try
            For i = 0 To flxDescription.Cols.Count - 1
                With flxDescription.Cols(i)
                    .Width = GetRegistry(sSection, "DescriptionWidth" & i.ToString, 55)
                End With
            Next
            For i = 0 To flxParams.Cols.Count - 1
                With flxParams.Cols(i)
                    .Width = GetRegistry(sSection, "ParamsWidth" & i.ToString, 55)
                End With
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes each current column width to the registry under an indexed key that matches
    ''' LoadIniValues.
    ''' </summary>
    Private Sub SaveIniValues()
        Dim i As Integer
        Dim obj As Object

        Try
            For i = 0 To flxDescription.Cols.Count - 1
                With flxDescription.Cols(i)
                    obj = .Width
                    SetRegistry(sSection, "DescriptionWidth" & i.ToString, obj)
                    .Width = obj
                End With
            Next
            For i = 0 To flxParams.Cols.Count - 1
                With flxParams.Cols(i)
                    obj = .Width
                    SetRegistry(sSection, "ParamsWidth" & i.ToString, obj)
                    .Width = obj
                End With
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Restores the highlight that flx_SetupEditor switched off while the editor was open.
    ''' </summary>
    Private Sub flx_AfterEdit(sender As Object, e As RowColEventArgs) Handles flxParams.AfterEdit, flxDescription.AfterEdit
        sender.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always

        Select Case sender.name
            Case flxParams.Name
                ' Only edits of DescriptionID in data rows, below the filter row, are handled. A
                ' value of 0, empty or non-numeric input (Val gives 0) unlinks the parameter. An
                ' unknown ID is cleared and the edit is cancelled.
                If e.Col = flxParams.Cols("DescriptionID").Index AndAlso e.Row > 1 Then

                    If Not (DBNull.Value.Equals(flxParams(e.Row, e.Col)) OrElse Val(flxParams(e.Row, e.Col)) = 0) Then
                        If sDescriptionDict.ContainsKey(flxParams(e.Row, e.Col)) Then
                            flxParams(e.Row, flxParams.Cols("Description").Index) = ReplaceDescription(sDescriptionDict(flxParams(e.Row, e.Col)).sEnglish, flxParams(e.Row, flxParams.Cols("Name").Index))
                        Else
                            NORROLIXMsgBox("This description ID does not exist.", MsgBoxStyle.Exclamation, "Description ID", Me.Handle.ToInt32)
                            flxParams(e.Row, flxParams.Cols("DescriptionID").Index) = Nothing
                            e.Cancel = True
                        End If
                    Else
                        flxParams(e.Row, flxParams.Cols("Description").Index) = Nothing
                    End If
                    UpdateParamsText(False)
                End If
            Case flxDescription.Name
                ' Text edits by the regular editor. Line breaks are removed without a replacing
                ' space (unlike the load normalization) and the text is trimmed before the cache
                ' is updated.
                If Not bTechnicalEditor AndAlso e.Row > 1 AndAlso (e.Col = flxDescription.Cols("German").Index OrElse e.Col = flxDescription.Cols("English").Index) Then
                    If sEditText <> flxDescription(e.Row, e.Col) Then
                        Dim ds As New DescriptionStruct
                        flxDescription(e.Row, e.Col) = Replace(flxDescription(e.Row, e.Col), vbNewLine, "")
                        flxDescription(e.Row, e.Col) = Trim(flxDescription(e.Row, e.Col))

                        Dim lDescriptionID As Integer = flxDescription.Rows(e.Row)("ID")
                        ' Only sEnglish is refreshed in the cache. sGerman keeps whatever value
                        ' was cached earlier.
                        ds = sDescriptionDict(lDescriptionID)
                        sDescriptionDict.Remove(lDescriptionID)
                        ds.sEnglish = If(IsDBNull(flxDescription.Rows(e.Row)("English")), "", flxDescription.Rows(e.Row)("English"))
                        sDescriptionDict.Add(lDescriptionID, ds)

                        ' Every parameter linked to this description gets its displayed text
                        ' rebuilt. Rows whose Description already equals the raw English text are
                        ' left alone.
                        For Each dr In dtParams.Select("DescriptionID=" & lDescriptionID)
                            If IsDBNull(dr("Description")) OrElse dr("Description") <> ds.sEnglish Then
                                dr("Description") = ReplaceDescription(ds.sEnglish, dr("Name"))
                            End If
                        Next
                    End If
                End If
                ' Cleared after every edit in the description grid, including tech-editor and
                ' checkbox edits.
                sEditText = String.Empty
        End Select
    End Sub

    Private Sub flx_BeforeDoubleClick(sender As Object, e As BeforeMouseDownEventArgs) Handles flxDescription.BeforeDoubleClick, flxParams.BeforeDoubleClick
        Dim tb As TextBox

        ' Double-clicking an editable cell opens the editor with all text selected, instead of the
        ' grid's default double-click behavior.
        If sender.Cols(sender.HitTest(e.X, e.Y).column).AllowEditing Then
            e.Cancel = True
            sender.StartEditing()
            tb = sender.Editor
            If tb Is Nothing Then Exit Sub
            tb.SelectAll()
        End If
    End Sub

    Private Sub flx_SetupEditor(sender As Object, e As RowColEventArgs) Handles flxParams.SetupEditor, flxDescription.SetupEditor
        ' Highlight is off while the editor is open so the edited cell is readable. flx_AfterEdit
        ' turns it back on.
        sender.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
    End Sub

    ''' <summary>
    ''' Mirrors the selected parameter's link by selecting the matching description row, found by
    ''' searching the ID column from row 1. If the row is out of view it is scrolled to three rows
    ''' below the top. For example, row 10 gives TopRow 7, while row 2 becomes the top row itself.
    ''' </summary>
    Private Sub flxParams_SelChange(sender As Object, e As EventArgs) Handles flxParams.SelChange
        If Not bFormLoaded Then Exit Sub

        Dim lNumber As Integer
        Dim ind As Integer
        Dim i As Integer

        For i = 0 To flxDescription.Rows.Count - 1
            flxDescription.Rows(i).Selected = False
        Next

        If flxParams.Row > 1 AndAlso Not DBNull.Value.Equals(flxParams(flxParams.Row, flxParams.Cols("DescriptionID").Index)) Then
            lNumber = flxParams(flxParams.Row, flxParams.Cols("DescriptionID").Index)
            ind = flxDescription.FindRow(lNumber.ToString, 1, flxDescription.Cols("ID").Index, False, True, False)
            If ind <> -1 Then
                If ind < flxDescription.TopRow Or ind > flxDescription.BottomRow Then
                    If ind > 3 Then flxDescription.TopRow = ind - 3 Else flxDescription.TopRow = ind
                End If
                flxDescription.Rows(ind).Selected = True
            End If
        End If
        flxDescription.Refresh()
    End Sub


    ''' <summary>
    ''' Writes both tables, then recounts the used, cross-referenced and reviewed totals.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Cursor.Current = Cursors.WaitCursor
        UpdateDatabase()
        UpdateParamsText(True)
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' For the regular editor, text cells of rows whose Check value is 1 cannot be edited. For
    ''' other rows the current text is kept for the comparison in AfterEdit.
    ''' </summary>
    Private Sub flxDescription_StartEdit(sender As Object, e As RowColEventArgs) Handles flxDescription.StartEdit
        If Not bTechnicalEditor Then
            If e.Col = flxDescription.Cols("German").Index OrElse e.Col = flxDescription.Cols("English").Index Then
                If Not IsDBNull(flxDescription(e.Row, flxDescription.Cols("Check").Index)) AndAlso flxDescription(e.Row, flxDescription.Cols("Check").Index) = 1 Then
                    e.Cancel = True
                Else
                    sEditText = If(IsDBNull(flxDescription(e.Row, e.Col)), "", flxDescription(e.Row, e.Col))
                End If
            End If
        End If
    End Sub

    Private Sub flxParams_MouseDown(sender As Object, e As MouseEventArgs) Handles flxParams.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            cmParams.Show(flxParams, e.X, e.Y)
        End If
    End Sub

    Private Sub mnuDeleteParams_Click(sender As Object, e As EventArgs) Handles mnuDeleteParams.Click
        DeleteRowParams()
    End Sub

    ''' <summary>
    ''' Delete does not remove parameter rows. It only unlinks the selected parameters; rows are
    ''' removed through the context menu.
    ''' </summary>
    Private Sub flxParams_KeyDown(sender As Object, e As KeyEventArgs) Handles flxParams.KeyDown
        If e.KeyCode = Keys.Delete AndAlso flxParams.Rows.Selected.Count > 0 Then
            For i = 0 To flxParams.Rows.Selected.Count - 1
                With flxParams.Rows.Selected(i)
                    If Not IsDBNull(.Item("DescriptionID")) Then
                        .Item("DescriptionID") = Nothing
                        .Item("Description") = Nothing
                    End If
                End With
            Next
            UpdateParamsText(False)
        End If
    End Sub

    ''' <summary>
    ''' Only parameters without a description link can be deleted. If none qualify, the user is told
    ''' and nothing happens. If only some qualify, the confirmation mentions the skipped ones.
    ''' </summary>
    Private Sub DeleteRowParams()
        Dim i As Integer
        Dim sList As New List(Of Integer)

        For i = 0 To flxParams.Rows.Selected.Count - 1
            If IsDBNull(flxParams.Rows.Selected(i).Item("DescriptionID")) Then
                sList.Add(flxParams.Rows.Selected(i).Index)
            End If
        Next
        If sList.Count = 0 Then
            NORROLIXMsgBox("The selected parameters have description ID's and could not be deleted.", MsgBoxStyle.Exclamation, "Delete Parameters", Me.Handle.ToInt32)
            Exit Sub
        End If
        Dim sMessage As String = "Are you sure to delete the selected parameters?"
        If flxParams.Rows.Selected.Count <> sList.Count Then
            sMessage += vbNewLine & "Note: Parameters with description ID's will not be deleted."
        End If
        If NORROLIXMsgBox(sMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Delete Parameters", Me.Handle.ToInt32) = MsgBoxResult.Yes Then
            ' Row indices are removed from highest to lowest so that earlier removals do not shift
            ' rows still to be removed. For example, rows 3 and 5 are removed as 5, then 3.
            sList.Sort()
            For i = sList.Count - 1 To 0 Step -1
                flxParams.RemoveItem(sList(i))
            Next
            UpdateParamsText(False)
        End If

    End Sub

    ''' <summary>
    ''' Only descriptions that no parameter references can be deleted. Usage is checked in dtParams,
    ''' not in the grid.
    ''' </summary>
    Private Sub DeleteRowDescription()
        Dim i, lDescriptionID As Integer
        Dim sList As New List(Of Integer)

        For i = 0 To flxDescription.Rows.Selected.Count - 1
            lDescriptionID = flxDescription.Rows.Selected(i).Item("ID")
            If dtParams.Select("DescriptionID=" & lDescriptionID.ToString).Count = 0 Then
                sList.Add(flxDescription.Rows.Selected(i).Index)
            End If
        Next
        If sList.Count = 0 Then
            NORROLIXMsgBox("The selected descriptions are already in use and could not be deleted.", MsgBoxStyle.Exclamation, "Delete Descriptions", Me.Handle.ToInt32)
            Exit Sub
        End If
        Dim sMessage As String = "Are you sure to delete the selected descriptions?"
        If flxDescription.Rows.Selected.Count <> sList.Count Then
            sMessage += vbNewLine & "Note: Descriptions which are already in use will not be deleted."
        End If
        If NORROLIXMsgBox(sMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Delete Descriptions", Me.Handle.ToInt32) = MsgBoxResult.Yes Then
            sList.Sort()
            For i = sList.Count - 1 To 0 Step -1
                ' The cache entry is removed before the grid row, while the row's ID can still be
                ' read.
                sDescriptionDict.Remove(flxDescription.Rows(sList(i))("ID"))
                flxDescription.RemoveItem(sList(i))
            Next
            UpdateParamsText(False)
        End If
    End Sub

    ''' <summary>
    ''' Each chosen ._pp file is loaded as the current version through SetNewVersion, and its
    ''' parameters are added unless the system name contains one of the excluded substrings. The
    ''' counts are summed over all files.
    ''' </summary>
    Private Sub cmdAddVersionsFrom_pp_Click(sender As Object, e As EventArgs) Handles cmdAddVersionsFrom_pp.Click
        Dim sqlconn As New SQLiteConnection
        Dim dr As DialogResult
        Dim lCount As Integer = 0

        Try
            Dim dlgIniDialog As New DummyForm

            Dim ofdlg As New OpenFileDialog
            With ofdlg
                .Filter = "Parameter Files (*._pp)|*._pp"
                .DefaultExt = "._pp"
                .Title = sLanguage(1564)  'Open Version
                .InitialDirectory = sApplicationDataPath
                .FileName = "*._pp"
                .FilterIndex = 0
                .ShowReadOnly = False
                .Multiselect = True

                dr = .ShowDialog(LoadiniDialog(dlgIniDialog, .Title))
                SaveiniDialog(dlgIniDialog)

                If dr = DialogResult.OK Then
                    Cursor.Current = Cursors.WaitCursor
                    For i = 0 To .FileNames.Length - 1
                        SetNewVersion(GetFilename(.FileNames(i)), "", False, False)
                        ' Binary comparison, so the substring match is case-sensitive.
                        If InStr(sProperties.sSystemName, "EMR", CompareMethod.Binary) = 0 And InStr(sProperties.sSystemName, "LH-ECU", CompareMethod.Binary) = 0 And InStr(sProperties.sSystemName, "LIDEC", CompareMethod.Binary) = 0 Then
                            lCount += AddParameterRowsFromVersion()
                        End If
                    Next
                    Cursor.Current = Cursors.Default
                    If lCount = 0 Then
                        NORROLIXMsgBox("All parameters of this software are already included in the parameter table.", MsgBoxStyle.Information, "Add Parameters", Me.Handle.ToInt32)
                    Else
                        ' Scrolls to the end of the grid, where the new rows were appended.
                        flxParams.TopRow = flxParams.Rows.Count - 1
                        NORROLIXMsgBox($"Added {lCount} new parameters.", MsgBoxStyle.Information, "Add Parameters", Me.Handle.ToInt32)
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Reads Windows-1252 lines split on ";" as number, name, German text, English text. Lines
    ''' whose first field is not numeric, such as a header, are skipped. A parameter is matched by
    ''' number and name, or added with an empty System.
    ''' </summary>
    Private Sub cmdImportFromCSV_Click(sender As Object, e As EventArgs) Handles cmdImportFromCSV.Click
        Dim sfile As IO.StreamReader = Nothing
        Dim sLine As String
        Dim sValues() As String = Nothing
        Dim dr As DialogResult
        Dim lCounterParams As Integer = 0
        Dim lCounterDescriptions As Integer = 0

        Try
            Dim dlgIniDialog As New DummyForm

            Dim ofdlg As New OpenFileDialog
            With ofdlg
                .Filter = " (*.csv)|*.csv"
                .DefaultExt = "csv"
                .Title = "Import Descriptions from CSV file"
                .InitialDirectory = sFileDlg(FileDlgType.lastCSV).sPath
                .FileName = sFileDlg(FileDlgType.lastCSV).sFileName
                .FilterIndex = 1
                .ShowReadOnly = False
                .Multiselect = False

                'open dialog
                dr = .ShowDialog(LoadiniDialog(dlgIniDialog, .Title))
                SaveiniDialog(dlgIniDialog)

                If dr = DialogResult.OK Then
                    Cursor.Current = Cursors.WaitCursor

                    sFileDlg(FileDlgType.lastCSV).sPath = GetPath(.FileName)
                    sFileDlg(FileDlgType.lastCSV).sFileName = GetFilename(.FileName)

                    sfile = My.Computer.FileSystem.OpenTextFileReader(.FileName, GetEncoding(1252))
                    Do Until sfile.EndOfStream
                        sLine = sfile.ReadLine
                        sValues = sLine.Split(";")
                        If IsNumeric(Trim(sValues(0))) Then
                            Dim lNumber As Integer = CLng(Trim(sValues(0)))
                            Dim sName As String = Trim(sValues(1))
                            Dim drParams() As DataRow = dtParams.Select(String.Format("Number = '{0}' AND Name = '{1}'", lNumber, sName))
                            Dim drParame As DataRow
                            If drParams.Count = 0 Then
                                drParame = dtParams.NewRow
                                drParame.Item("Number") = lNumber
                                drParame.Item("Name") = sName
                                drParame.Item("System") = ""
                                dtParams.Rows.Add(drParame)
                                drParame = dtParams.Rows(dtParams.Rows.Count - 1)
                                lCounterParams += 1
                            Else
                                drParame = drParams(0)
                            End If
                            ' A description is created only for parameters without a link (empty
                            ' or 0) and only when at least one text is non-empty. Existing links
                            ' are never overwritten.
                            If IsDBNull(drParame.Item("DescriptionID")) OrElse drParame.Item("DescriptionID") = 0 Then
                                Dim sGerman As String
                                Dim sEnglish As String
                                If sValues.Count > 2 Then
                                    sGerman = Utility.UTF8ToASCII(Trim(Replace(sValues(2), vbNewLine, "")))
                                Else
                                    sGerman = String.Empty
                                End If
                                If sValues.Count > 3 Then
                                    sEnglish = Utility.UTF8ToASCII(Trim(Replace(sValues(3), vbNewLine, "")))
                                Else
                                    sEnglish = String.Empty
                                End If
                                If sGerman <> String.Empty OrElse sEnglish <> String.Empty Then
                                    Dim drDesc As DataRow = dtDescription.NewRow
                                    Dim dsValues As New DescriptionStruct
                                    drDesc.Item("Check") = 0
                                    drDesc.Item("Number") = lNumber
                                    drDesc.Item("Name") = sName
                                    drDesc.Item("German") = sGerman
                                    drDesc.Item("English") = sEnglish
                                    dtDescription.Rows.Add(drDesc)
                                    ' The new row's ID comes from the AutoIncrement seed set in
                                    ' OpenDataBase and is read back from the last table row.
                                    drParame.Item("DescriptionID") = dtDescription.Rows(dtDescription.Rows.Count - 1)("ID")
                                    dsValues.sGerman = drDesc.Item("German")
                                    dsValues.sEnglish = drDesc.Item("English")
                                    sDescriptionDict.Add(drParame.Item("DescriptionID"), dsValues)
                                    ' All parameters carrying this ID get the raw English text.
                                    For Each drPar As DataRow In dtParams.Select("DescriptionID=" & drParame.Item("DescriptionID"))
                                        drPar.Item("Description") = dsValues.sEnglish
                                    Next
                                    lCounterDescriptions += 1
                                End If
                            End If
                        End If
                    Loop
                    sfile.Close()

                    flxDescription.TopRow = flxDescription.Rows.Count - 1
                    flxParams.TopRow = flxParams.Rows.Count - 1
                    UpdateParamsText(False)
                    Cursor.Current = Cursors.Default

                    NORROLIXMsgBox($"Added {lCounterParams} new parameters and {lCounterDescriptions} new descriptions.", MsgBoxStyle.Information, "Import Descriptions from CSV file", Me.Handle.ToInt32)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' Closes the reader if an exception interrupted the import.
            If sfile IsNot Nothing Then sfile.Close()
        End Try
    End Sub

    Private Sub flxDescription_MouseDown(sender As Object, e As MouseEventArgs) Handles flxDescription.MouseDown
        ' The description menu opens only for the regular editor and only when the clicked cell is
        ' part of the current selection.
        If e.Button = System.Windows.Forms.MouseButtons.Right AndAlso Not bTechnicalEditor AndAlso flxDescription.Rows.Selected.Count > 0 Then
            Dim hti As HitTestInfo = flxDescription.HitTest(e.X, e.Y)

            If flxDescription.IsCellSelected(hti.Row, hti.Column) Then
                If flxDescription.Rows.Selected.Count > 0 Then
                    mnuIDToParams.Available = True
                Else
                    mnuIDToParams.Available = False
                End If
                cmDescription.Show(flxDescription, e.X, e.Y)
            End If
        End If
    End Sub

    Private Sub mnuDeleteDescription_Click(sender As Object, e As EventArgs) Handles mnuDeleteDescription.Click
        DeleteRowDescription()
    End Sub

    ''' <summary>
    ''' The ID of the first selected description is assigned to every selected parameter, and their
    ''' displayed text is rebuilt from the cache.
    ''' </summary>
    Private Sub mnuIDToParams_Click(sender As Object, e As EventArgs) Handles mnuIDToParams.Click
        Dim dwID As Integer = flxDescription.Rows.Selected(0).Item("ID")

        For Each r As Row In flxParams.Rows.Selected
            r("DescriptionID") = dwID
            r("Description") = ReplaceDescription(sDescriptionDict(dwID).sEnglish, r("Name"))
        Next
        UpdateParamsText(False)
    End Sub

    Private Sub flxDescription_KeyDown(sender As Object, e As KeyEventArgs) Handles flxDescription.KeyDown
        ' A lone selection must be a data row below the filter row before Delete acts.
        If e.KeyCode = Keys.Delete AndAlso flxDescription.Rows.Selected.Count > 0 AndAlso (flxDescription.Rows.Selected.Count > 1 OrElse flxDescription.Rows.Selected(0).Index > 1) Then
            DeleteRowDescription()
        End If
    End Sub

    Private Sub cmdAddCurrentVersion_Click(sender As Object, e As EventArgs) Handles cmdAddCurrentVersion.Click
        If NORROLIXMsgBox("Are you sure you want to add the parameters of the current version to the database?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Add parameters", Me.Handle.ToInt32) = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            Dim lCount As Integer = AddParameterRowsFromVersion()
            Cursor.Current = Cursors.Default
            If lCount = 0 Then
                NORROLIXMsgBox("All parameters of this software are already included in the parameter table.", MsgBoxStyle.Information, "Add Parameters", Me.Handle.ToInt32)
            Else
                flxParams.TopRow = flxParams.Rows.Count - 1
                NORROLIXMsgBox($"Added {lCount} new parameters.", MsgBoxStyle.Information, "Add Parameters", Me.Handle.ToInt32)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a row for each loaded parameter not yet present by number and name, and returns how
    ''' many were added. Entries with level 7 or higher are skipped, as are field entries other than
    ''' the one whose number equals its field reference number.
    ''' </summary>
    Private Function AddParameterRowsFromVersion() As Integer
        Dim lCount As Integer = 0
        Dim lIndex As Integer
        ' Origin text stored with new rows, for example "SYS 1.2 (file._pp)" for system SYS,
        ' version 1.2 and current file file._pp.
        Dim sSystem As String = sProperties.sSystemName & " " & sProperties.sSoftwareVersionName & " (" & GetFilename(sCurrentPPFile) & ")"

        For lIndex = 0 To UBound(sParams)
            'Add new param data if not exists and not in special view
            With sParams(lIndex)
                If .wLevel < 7 AndAlso (Not .bParamField OrElse .lNumber = .lFieldRefNumber) Then
                    ' Integer used as a condition: parameter number 0 is skipped.
                    If .lNumber Then
                        Dim drParams() As DataRow = dtParams.Select(String.Format("Number = '{0}' AND Name = '{1}'", .lNumber, .sOriginalName))

                        If drParams.Count = 0 Then
                            Dim drParame As DataRow = dtParams.NewRow
                            drParame.Item("Number") = .lNumber
                            drParame.Item("Name") = .sOriginalName
                            drParame.Item("System") = sSystem
                            dtParams.Rows.Add(drParame)
                            lCount += 1
                        End If
                    End If
                End If
            End With
        Next
        UpdateParamsText(False)
        Return lCount
    End Function

    ''' <summary>
    ''' Creates empty description rows for selected parameters that have no link and no description
    ''' with the same number and name. Each new ID is linked back to its parameter and cached with
    ''' empty texts.
    ''' </summary>
    Private Sub mnuAddParamsToDescriptons_Click(sender As Object, e As EventArgs) Handles mnuAddParamsToDescriptons.Click
        Dim i As Integer
        Dim sList As New List(Of Integer)

        For i = 0 To flxParams.Rows.Selected.Count - 1
            If IsDBNull(flxParams.Rows.Selected(i).Item("DescriptionID")) AndAlso dtDescription.Select("Number=" & flxParams.Rows.Selected(i).Item("Number") & " AND Name='" & flxParams.Rows.Selected(i).Item("Name") & "'").Length = 0 Then
                sList.Add(flxParams.Rows.Selected(i).Index)
            End If
        Next
        If sList.Count = 0 Then
            NORROLIXMsgBox("All selected parameters are already included in the description table or have assigned description IDs.", MsgBoxStyle.Exclamation, "Add Parameters", Me.Handle.ToInt32)
            Exit Sub
        End If
        Dim sMessage As String = "Are you sure you want to add these parameters to the descriptions?"
        If flxParams.Rows.Selected.Count <> sList.Count Then
            sMessage += vbNewLine & "Note: Parameters which already exists in the descriptions will not be added."
        End If
        If NORROLIXMsgBox(sMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Add Parameters", Me.Handle.ToInt32) = MsgBoxResult.Yes Then
            Dim dsValues As New DescriptionStruct
            dsValues.sEnglish = String.Empty
            dsValues.sGerman = String.Empty
            For i = 0 To sList.Count - 1
                Dim drDesc As DataRow = dtDescription.NewRow()
                With flxParams.Rows(sList(i))
                    drDesc.Item("Check") = 0
                    drDesc.Item("Number") = .Item("Number")
                    drDesc.Item("Name") = .Item("Name")
                    drDesc.Item("German") = String.Empty
                    drDesc.Item("English") = String.Empty
                    dtDescription.Rows.Add(drDesc)
                    .Item("DescriptionID") = dtDescription.Rows(dtDescription.Rows.Count - 1)("ID")
                    ' DescriptionStruct is a value type, so each Add stores its own copy of the
                    ' empty texts.
                    sDescriptionDict.Add(dtDescription.Rows(dtDescription.Rows.Count - 1)("ID"), dsValues)
                End With
            Next
            ' Selects and scrolls to the last description row.
            flxDescription.Rows(flxDescription.Rows.Count - 1).Selected = True
            flxDescription.TopRow = flxDescription.Rows.Count - 1
            UpdateParamsText(False)
        End If
    End Sub

    ''' <summary>
    ''' Pending changes are saved first so they reach the shared file before it is copied over the
    ''' local database. The local database is closed during the copy and reopened afterwards.
    ''' </summary>
    Private Sub cmdCopyDatabase_Click(sender As Object, e As EventArgs) Handles cmdCopyDatabase.Click
        If NORROLIXMsgBox("Are you sure you want to overwrite the local database with the global database?", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, "Copy Database", Me.Handle.ToInt32) = MsgBoxResult.Yes Then
            Cursor.Current = Cursors.WaitCursor
            If bTablesChanged Then UpdateDatabase()
            CloseDescriptionDatabase()
            My.Computer.FileSystem.CopyFile("\\fileserver.example\share\FenneVik2000\Hilfe\Params.sqlite", Definitionen.sDBParamDescriptionFileName, True)
            OpenDescriptionDatabase()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub cmdSaveDescription_Click(sender As Object, e As EventArgs) Handles cmdSaveDescription.Click
        SaveDescriptions(True)
    End Sub

    Private Sub cmdSaveParamsWithoutDescription_Click(sender As Object, e As EventArgs) Handles cmdSaveParamsWithoutDescription.Click
        SaveDescriptions(False)
    End Sub

    ''' <summary>
    ''' Version-based actions follow bVersionInit. Adding from ._pp files is enabled exactly when
    ''' those actions are not. The technical editor gets none of them.
    ''' </summary>
    Private Sub SetOptions()
        If bTechnicalEditor Then
            cmdAddCurrentVersion.Enabled = False
            cmdSaveDescription.Enabled = False
            cmdSaveParamsWithoutDescription.Enabled = False
            cmdAddVersionsFrom_pp.Enabled = False
            cmdImportFromCSV.Enabled = False
            cmdCopyDatabase.Enabled = False
        Else
            cmdAddCurrentVersion.Enabled = bVersionInit
            cmdSaveDescription.Enabled = bVersionInit
            cmdSaveParamsWithoutDescription.Enabled = bVersionInit
            cmdAddVersionsFrom_pp.Enabled = Not bVersionInit
            cmdImportFromCSV.Enabled = True
            cmdCopyDatabase.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the German text when wLanguageIndex is 0 and the English text otherwise, passed
    ''' through ReplaceDescription with the name. Returns "" when the parameter is not found, has no
    ''' link, or its description row does not exist.
    ''' </summary>
    Private Function GetDescription(lNumber As Integer, sName As String) As String
        Dim drParams() As DataRow = dtParams.Select(String.Format("Number = '{0}' AND Name = '{1}'", lNumber, sName))
        Dim drDesc() As DataRow

        If drParams.Count = 0 Then
            Return ""
        Else
            If IsDBNull(drParams(0)("DescriptionID")) Then
                Return ""
            Else
                drDesc = dtDescription.Select("ID='" & drParams(0)("DescriptionID") & "'")
                If drDesc.Count = 0 Then
                    Return ""
                Else
                    If wLanguageIndex = 0 Then
                        Return ReplaceDescription(drDesc(0)("German"), sName)
                    Else
                        Return ReplaceDescription(drDesc(0)("English"), sName)
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Same lookup as GetDescription, but returns the description row itself, or Nothing in the
    ''' same three cases.
    ''' </summary>
    Private Function GetDescriptionRow(lNumber As Integer, sName As String) As DataRow
        Dim drParams() As DataRow = dtParams.Select(String.Format("Number = '{0}' AND Name = '{1}'", lNumber, sName))
        Dim drDesc() As DataRow

        If drParams.Count = 0 Then
            Return Nothing
        Else
            If IsDBNull(drParams(0)("DescriptionID")) Then
                Return Nothing
            Else
                drDesc = dtDescription.Select("ID='" & drParams(0)("DescriptionID") & "'")
                If drDesc.Count = 0 Then
                    Return Nothing
                Else
                    Return drDesc(0)
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Writing LastUser inside RowChanged raises RowChanged again. The inequality check makes that
    ''' second call a no-op. Deleted and detached rows are not stamped.
    ''' </summary>
    Private Sub DataTableChangeEvent(ByVal sender As Object, ByVal args As DataRowChangeEventArgs)
        bTablesChanged = True
        cmdSave.Enabled = True
        If args.Action <> DataRowAction.Delete AndAlso sender Is dtDescription AndAlso dtDescription.Columns.Contains("LastUser") Then
            If args.Row.RowState <> DataRowState.Detached AndAlso (args.Row("LastUser") Is DBNull.Value OrElse args.Row("LastUser") <> sUserName) Then
                args.Row("LastUser") = sUserName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised by NewRow, before the row is added, so the change flag is set even if the row is
    ''' never added.
    ''' </summary>
    Private Sub DataTableNewRowEvent(ByVal sender As Object, ByVal args As DataTableNewRowEventArgs)
        bTablesChanged = True
        cmdSave.Enabled = True
        If sender Is dtDescription AndAlso dtDescription.Columns.Contains("LastUser") Then
            If args.Row("LastUser") Is DBNull.Value OrElse args.Row("LastUser") <> sUserName Then
                args.Row("LastUser") = sUserName
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+wheel zooms both grids together by one point. Shrinking stops once either font is down
    ''' to 1 point.
    ''' </summary>
    Private Sub flx_MouseWheel(ByVal sender As Object, ByVal e As MouseEventArgs) Handles flxDescription.MouseWheel, flxParams.MouseWheel
        If My.Computer.Keyboard.CtrlKeyDown Then
            If e.Delta > 0 Then
                flxParams.Font = New Drawing.Font(flxParams.Font.FontFamily, flxParams.Font.Size + 1)
                flxDescription.Font = New Drawing.Font(flxDescription.Font.FontFamily, flxDescription.Font.Size + 1)
            ElseIf flxParams.Font.Size > 1 AndAlso flxDescription.Font.Size > 1 Then
                flxParams.Font = New Drawing.Font(flxParams.Font.FontFamily, flxParams.Font.Size - 1)
                flxDescription.Font = New Drawing.Font(flxDescription.Font.FontFamily, flxDescription.Font.Size - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button caption shows the action the next click will perform.
    ''' </summary>
    Private Sub cmdUnlock_Click(sender As Object, e As EventArgs) Handles cmdUnlock.Click
        LockUnlock()
        If hLockClient <> 0 Then
            cmdUnlock.Text = "Lock Window"
        Else
            cmdUnlock.Text = "Unlock Window"
        End If
    End Sub

    Private Sub LockUnlock()
        LockUnlockWindow(Me, hLockClient, sSection)
    End Sub

    ''' <summary>
    ''' Only one find and replace window exists at a time. It is owned by this form and closed
    ''' together with it.
    ''' </summary>
    Private Sub cmdFindReplace_Click(sender As Object, e As EventArgs) Handles cmdFindReplace.Click
        If Not IsFormOpen(gfrmFindReplaceDescription) Then
            gfrmFindReplaceDescription = New frmFindReplaceDescription
            gfrmFindReplaceDescription.TopMost = False
            gfrmFindReplaceDescription.Owner = Me
            gfrmFindReplaceDescription.Show()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the menu's ID box assigns the typed ID to all selected parameters and copies the
    ''' cached English text. Unknown IDs are reported and nothing changes.
    ''' </summary>
    Private Sub mnuDescriptionID_KeyPress(sender As Object, e As KeyPressEventArgs) Handles mnuDescriptionID.KeyPress
        Dim lDescriptionID As Integer

        If Asc(e.KeyChar) = 13 Then
            cmParams.Close()
            lDescriptionID = TextToDouble(mnuDescriptionID.Text)
            If sDescriptionDict.ContainsKey(lDescriptionID) Then
                For Each r As Row In flxParams.Rows.Selected
                    r("DescriptionID") = lDescriptionID
                    r("Description") = sDescriptionDict(lDescriptionID).sEnglish
                Next
                UpdateParamsText(False)
            Else
                NORROLIXMsgBox("This description ID does not exist.", MsgBoxStyle.Exclamation, "Description ID", Me.Handle.ToInt32)
            End If
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Static counters survive between calls. The used, cross-referenced and reviewed totals change
    ''' only when called with True, while the row totals are recomputed every time. For example,
    ''' links 5, 5, 7 and one empty give used = 2 (distinct) and cross-referenced = 3. Rows.Count -
    ''' 2 excludes the header and filter rows.
    ''' </summary>
    Private Sub UpdateParamsText(Optional ByVal bWithUsedDescriptions As Boolean = False)
        Static lUsedCount As Long
        Static lCrossRefCount As Long
        Static lReviewedCount As Long

        If bWithUsedDescriptions Then
            lUsedCount = dtParams.DefaultView.ToTable(True, "DescriptionID").Select("DescriptionID > 0").Count
            lCrossRefCount = dtParams.Select("DescriptionID > 0").Count
            lReviewedCount = dtDescription.Select("Check > 0").Count
        End If
        panDescription.Text = $"Descriptions ({flxDescription.Rows.Count - 2}, of which {lUsedCount} are used and {lReviewedCount} reviewed)"
        panParams.Text = $"Parameters ({flxParams.Rows.Count - 2}, of which {lCrossRefCount} are cross-referenced)"
    End Sub

    Private Sub frmParamDescription_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(e, Me)
    End Sub

    Private Sub flxDescription_OwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs) Handles flxDescription.OwnerDrawCell
    End Sub

    ''' <summary>
    ''' Yes saves and closes, No discards the changes, and any other answer cancels closing. The
    ''' find window is closed only when the form really closes.
    ''' </summary>
    Private Sub frmParamDescription_Closing(sender As Object, e As CancelEventArgs) Handles Me.FormClosing
        If bTablesChanged Then
            Select Case NORROLIXMsgBox("Do you want to save the changes in the database?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Exclamation, "Close", Me.Handle.ToInt32)
                Case MsgBoxResult.Yes
                    Cursor.Current = Cursors.WaitCursor
                    UpdateDatabase()
                    Cursor.Current = Cursors.Default
                Case MsgBoxResult.No
                Case Else
                    e.Cancel = True
            End Select
        End If
        If Not e.Cancel AndAlso IsFormOpen(gfrmFindReplaceDescription) Then gfrmFindReplaceDescription.Close()
    End Sub

    Private Sub flxDescription_SelChange(sender As Object, e As EventArgs) Handles flxDescription.SelChange
        If IsFormOpen(gfrmFindReplaceDescription) Then
            ' Grid rows are shifted by the header and filter rows, so grid row 2 becomes start row
            ' 0.
            gfrmFindReplaceDescription.lStartRow = flxDescription.RowSel - 2
        End If
    End Sub

    ''' <summary>
    ''' Reads the single Revision value from ActiveUserName. On error the message is shown and
    ''' lRevision stays 0.
    ''' </summary>
    Private Sub GetRevision()
        lRevision = 0
        Try
            If bRevisionExists Then
                Using sqlConn As New SQLiteConnection(String.Format("Data Source = {0}", Replace("\\fileserver.example\share\FenneVik2000\Hilfe\Params.sqlite", "\", "/")))
                sqlConn.Open()
                Using cmd As SQLiteCommand = sqlConn.CreateCommand()

                    cmd.CommandText = "select Revision from ActiveUserName"
                    lRevision = cmd.ExecuteScalar()
                End Using
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
        End Try
    End Sub

    Private Sub UpdateRevision()
        Try
            If bRevisionExists Then
                ' Increments the value read at load rather than re-reading it. For example, with
                ' 41 loaded, two saves write 42 and then 43.
                lRevision += 1
                Dim sqlConn As New SQLiteConnection(String.Format("Data Source = {0}", Replace("\\fileserver.example\share\FenneVik2000\Hilfe\Params.sqlite", "\", "/")))
                sqlConn.Open()
                Using cmd As SQLiteCommand = sqlConn.CreateCommand()

                    cmd.CommandText = "UPDATE ActiveUserName SET Revision='" & lRevision.ToString & "';"
                    cmd.ExecuteNonQuery()
                End Using
                sqlConn.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Descriptions are written before the parameters that refer to their IDs. The change flag is
    ''' cleared only after both updates and the revision write.
    ''' </summary>
    Private Sub UpdateDatabase()
        daDescription.Update(dtDescription)
        daParams.Update(dtParams)
        UpdateRevision()
        bTablesChanged = False
        cmdSave.Enabled = False
    End Sub


End Class
