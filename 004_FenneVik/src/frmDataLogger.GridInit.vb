' Sets up the layout and behaviour of the data logger form's nine C1FlexGrid grids in one method.
' InitSevList first applies settings shared by all of them. It then configures each grid in turn:
' row and column counts, fixed header areas, column names, widths, data types, edit rights and
' styles. The per-grid blocks run after the shared loop, so they can override its values, as
' FlxMemoryInfo and FlxRecordInfo do with ExtendLastCol. Columns of the records, conditions and
' events grids are addressed by enum values used as positions, so those enums must follow the
' column order set here.
Partial Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName
#Region "Grid init"
    ''' <summary>
    ''' Sets fixed row and column counts on every grid, so calling it after the grids hold data
    ''' would reshape them to these sizes.
    ''' </summary>
    Private Sub InitSevList()

        ' Shared settings for all nine grids: no user sorting, resizing or column dragging, and a
        ' single border. The empty area takes the control colour, Enter does nothing and the last
        ' column stretches to the grid width.
        For Each grid In {FlxMemoryInfo, flxDeviceInfo, FlxRecordInfo, FlxParameterinfo, FlxConditions, flxResultConditions, flxEventsInRecord, flxSnapShotsConfig, flxSnapShotsInfo}
            With grid
                ' Each BeginUpdate is paired with an EndUpdate, so repainting is held back until
                ' the whole batch of property changes has been applied.
                .BeginUpdate()
                .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
                .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
                .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
                .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
                .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
                ' Only the records grid keeps its selection painted even when it is not focused;
                ' every other grid never paints a highlight.
                If ReferenceEquals(grid, FlxRecordInfo) Then
                    .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
                Else
                    .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
                End If
                .Styles.EmptyArea.BackColor = SystemColors.Control
                .Styles.EmptyArea.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.None
                ' And Not clears just the ClipSelection flag and keeps every other edit flag the
                ' grid already had.
                .EditOptions = .EditOptions And Not C1.Win.C1FlexGrid.EditFlags.ClipSelection 'because o memory copy conflict // = 5 (0101) => 0001
                .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
                .ExtendLastCol = True
                .EndUpdate()
            End With
        Next

        ' Memory info is a one-row strip with two fixed columns and a single data column, and it
        ' has no scrollbars.
        With FlxMemoryInfo

            .BeginUpdate()
            .AllowEditing = False

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            .Cols.Count = 3
            .Cols.Fixed = 2
            .Rows.Fixed = 0
            .Rows.Count = 1
            ' Overrides the shared ExtendLastCol so the data column keeps its own width instead of
            ' filling the rest of the grid.
            .ExtendLastCol = False
            .ScrollBars = ScrollBars.None

            ' The highlight uses the same dark green as column 2's own style, so selecting the
            ' data cell does not visibly change its colour.
            .Styles.Highlight.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Fillet
            .Styles.Highlight.BackColor = Color.DarkGreen

            ' Names must be assigned here before the following lines look the columns up by name.
            .Cols(0).Name = "Name"
            .Cols(1).Name = "Size"

            .Cols("Name").Width = 40
            .Cols("Size").Width = 60

            .Cols("Name").DataType = GetType(String)
            .Cols("Size").DataType = GetType(String)

            .Cols("Size").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            ' StyleNew gives column 2 its own style, so the green back colour and vertical border
            ' apply to that column only.
            .Cols(2).StyleNew.BackColor = Color.DarkGreen
            .Cols(2).StyleNew.Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Vertical
            .Cols(2).StyleNew.Border.Width = 1
            .EndUpdate()
        End With


        ' Device info has seven name/value rows and no fixed headers. Value has no width set and,
        ' through the shared ExtendLastCol, takes the width left after the 230-pixel Name column.
        With flxDeviceInfo

            .BeginUpdate()
            .AllowEditing = False
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .Cols.Count = 2
            .Cols.Fixed = 0
            .Rows.Fixed = 0
            .Rows.Count = 7
            .BackColor = Color.FromArgb(224, 220, 220)

            .Cols(0).Name = "Name"
            .Cols(1).Name = "Value"

            .Cols("Name").Width = 230
            .Cols("Name").DataType = GetType(String)
            .Cols("Value").DataType = GetType(String)

            .EndUpdate()
        End With

        ' Records grid has one header row and nine data rows, with one column for each
        ' eColNameRecords member from Index to Tools.
        With FlxRecordInfo
            .BeginUpdate()
            .Cols.Count = 12
            .Cols.Fixed = 1
            .Rows.Fixed = 1
            .Rows.Count = 10
            .ExtendLastCol = False
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

            .Styles.Editor.BackColor = SystemColors.Window
            .Styles.Editor.ForeColor = .Styles.Normal.ForeColor
            .Styles.Focus.ForeColor = .Styles.Highlight.ForeColor
            .Styles.Focus.BackColor = .Styles.Highlight.BackColor
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row

            .ScrollBars = ScrollBars.Vertical
            .ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.None

            ' Column names come from the enum member names, while later lines index columns by the
            ' enum values. Each eColNameRecords value must therefore equal its column position
            ' (Index 0 to Tools 11), or types, combos and edit rights land on the wrong columns.
            .Cols(0).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.Index)
            .Cols(1).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.TimeSpan)
            .Cols(2).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.Type)
            .Cols(3).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.Destination)
            .Cols(4).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.Duration)
            .Cols(5).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.Ring)
            .Cols(6).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.ParamsCount)
            .Cols(7).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.ConditionsCount)
            .Cols(8).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.EventsCount)
            .Cols(9).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.OccSize)
            .Cols(10).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.FirstRecordDate)
            .Cols(11).Name = [Enum].GetName(GetType(eColNameRecords), eColNameRecords.Tools)

            .Cols(0).Width = 45
            .Cols(1).Width = 70
            .Cols(2).Width = 70
            .Cols(3).Width = 80
            .Cols(4).Width = 135
            .Cols(5).Width = 55
            .Cols(6).Width = 70
            .Cols(7).Width = 75
            .Cols(8).Width = 70
            .Cols(9).Width = 120
            .Cols(10).Width = 125
            ' With ExtendLastCol off, the star width makes Tools take whatever width the eleven
            ' fixed-width columns leave over.
            .Cols(11).StarWidth = "*"


            .Cols(0).DataType = GetType(UInt32)
            .Cols(eColNameRecords.Destination).ComboList = "RAM|FLASH"
            .Cols(eColNameRecords.Duration).DataType = GetType(String)
            .Cols(eColNameRecords.ParamsCount).DataType = GetType(UInt32)
            .Cols(eColNameRecords.ConditionsCount).DataType = GetType(UInt32)
            .Cols(eColNameRecords.EventsCount).DataType = GetType(UInt32)
            .Cols(eColNameRecords.OccSize).DataType = GetType(String)
            .Cols(eColNameRecords.FirstRecordDate).DataType = GetType(String)

            Dim stTool As C1.Win.C1FlexGrid.CellStyle
            stTool = .Styles.Add("Tools")
            ' The Tools header cell holds 0, which the Tools style's ImageMap below maps to the
            ' three-dots bitmap, so the header shows that image.
            .SetData(0, eColNameRecords.Tools, 0)

            Dim htImages As New Hashtable()
            htImages.Add(0, My.Resources.threedots.ToBitmap)

            stTool.ImageMap = htImages
            stTool.Display = C1.Win.C1FlexGrid.DisplayEnum.Stack
            stTool.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            ' Giving the cell the fixed style's back colour keeps the Tools header looking like
            ' the other header cells.
            stTool.BackColor = .Styles.Fixed.BackColor
            .SetCellStyle(0, eColNameRecords.Tools, stTool)

            ' OwnerDraw makes the grid raise its OwnerDrawCell event for each cell, so painting
            ' can be adjusted per cell.
            .DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
            ' The header row becomes twice the current height of the first data row. Together with
            ' WordWrap on the fixed style at the end of this block, this lets header captions wrap
            ' onto two lines.
            .Rows(0).HeightDisplay = 2 * .Rows(1).HeightDisplay

            Dim stError As C1.Win.C1FlexGrid.CellStyle
            ' Style names are the UserStyles member names, so each style can be looked up in
            ' Styles under the same GetName result; renaming a member renames its style.
            stError = .Styles.Add([Enum].GetName(GetType(UserStyles), UserStyles.RowWithError))
            stError.BackColor = Color.Red
            stError.ForeColor = .Styles.Highlight.ForeColor

            Dim ststErrorValue As C1.Win.C1FlexGrid.CellStyle
            ststErrorValue = .Styles.Add([Enum].GetName(GetType(UserStyles), UserStyles.ErrorValue))
            ststErrorValue.BackColor = Color.Red
            ststErrorValue.ForeColor = Color.White

            Dim ststNormalValue As C1.Win.C1FlexGrid.CellStyle
            ststNormalValue = .Styles.Add([Enum].GetName(GetType(UserStyles), UserStyles.NormalValue))
            ststNormalValue.BackColor = .Styles.Normal.BackColor

            ' Column-level bans repeat the grid-level ones. The Select Case compares c.Index with
            ' enum values, so it relies on the same position rule.
            For Each c As C1.Win.C1FlexGrid.Column In .Cols
                c.AllowDragging = False
                c.AllowResizing = False
                c.AllowSorting = False

                Select Case c.Index

                    Case eColNameRecords.Index, eColNameRecords.Destination, eColNameRecords.ParamsCount, eColNameRecords.ConditionsCount, eColNameRecords.EventsCount, eColNameRecords.OccSize, eColNameRecords.FirstRecordDate
                        c.AllowEditing = False
                        c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    Case eColNameRecords.Type
                        c.AllowEditing = False
                        c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    ' TimeSpan is the only column explicitly made editable; Ring and Tools get no
                    ' AllowEditing setting here and keep the grid's default.
                    Case eColNameRecords.TimeSpan
                        c.AllowEditing = True
                    Case eColNameRecords.Duration
                        c.AllowEditing = False
                        c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    Case eColNameRecords.Ring
                        c.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                End Select

            Next
            .Styles.Normal.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.Fixed.WordWrap = True
            .EndUpdate()

        End With

        ' The array holds a single grid, so any grid added to it would receive this same parameter
        ' layout.
        For Each Grid In {FlxParameterinfo}
            With Grid
                .BeginUpdate()

                .Cols.Count = 3
                .Cols.Fixed = 1
                .Rows.Fixed = 1
                ' Eleven rows give one header row and ten data rows.
                .Rows.Count = 11
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
                ' ListBox mode lets the user toggle individual rows in and out of the selection
                ' rather than pick one contiguous range.
                .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
                .ScrollBars = ScrollBars.Vertical
                .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always

                .Cols(0).Name = "Item"
                .Cols(1).Name = "Number"
                .Cols(2).Name = "Name"

                .Cols("Item").Width = 40
                .Cols("Number").Width = 55

                ' A Nullable UInt32 data type lets a Number cell hold Nothing instead of requiring
                ' a value.
                .Cols("Number").DataType = GetType(Nullable(Of UInt32))
                .Cols("Name").DataType = GetType(String)

                .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .Cols("Number").AllowEditing = True
                .Cols("Name").AllowEditing = False
                .Cols("Item").TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .EndUpdate()
                .Refresh()

            End With
        Next


        'condition
        With FlxConditions
            .BeginUpdate()
            .Cols.Count = 11
            .Cols.Fixed = 1
            ' Two fixed header rows form a two-level heading through the merges below, leaving
            ' eight data rows.
            .Rows.Fixed = 2
            .Rows.Count = 10
            .Styles.Editor.BackColor = SystemColors.Window
            .Styles.Editor.ForeColor = .Styles.Normal.ForeColor
            .Styles.Focus.ForeColor = .Styles.Highlight.ForeColor
            .Styles.Focus.BackColor = .Styles.Highlight.BackColor
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .ScrollBars = ScrollBars.Vertical

            .Cols(0).Name = "Index"
            .Cols(1).Name = "Number"
            .Cols(2).Name = "Name"
            .Cols(3).Name = "Negation"
            .Cols(4).Name = "TypeCondition"
            .Cols(5).Name = "Value"
            .Cols(6).Name = "LeftLimit"
            .Cols(7).Name = "LeftValue"
            .Cols(8).Name = "RightLimit"
            .Cols(9).Name = "RightValue"
            .Cols(10).Name = "Example"

            .Cols(0).Width = 40
            .Cols(1).Width = 60
            .Cols(2).Width = 150
            .Cols(3).Width = 60
            .Cols(4).Width = 75
            .Cols(5).Width = 60
            .Cols(6).Width = 70
            .Cols(7).Width = 60
            .Cols(8).Width = 70
            .Cols(9).Width = 60

            .Cols(0).DataType = GetType(String)
            .Cols(1).DataType = GetType(UInt32)
            .Cols(2).DataType = GetType(String)
            .Cols(7).DataType = GetType(String)
            .Cols(9).DataType = GetType(String)
            .Cols(5).DataType = GetType(String)

            ' Custom merging is required for the MergedRanges entries below to be drawn as merged
            ' cells.
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom

            ' Columns 0 to 5 and the last column each span both header rows vertically, because
            ' they have no sub-captions.
            .MergedRanges.Add(.GetCellRange(0, 0, 1, 0))
            .MergedRanges.Add(.GetCellRange(0, 1, 1, 1))
            .MergedRanges.Add(.GetCellRange(0, 2, 1, 2))
            .MergedRanges.Add(.GetCellRange(0, 3, 1, 3))
            .MergedRanges.Add(.GetCellRange(0, 4, 1, 4))
            .MergedRanges.Add(.GetCellRange(0, 5, 1, 5))
            .MergedRanges.Add(.GetCellRange(0, .Cols.Count - 1, 1, .Cols.Count - 1))

            ' In header row 0 only, columns 6–7 and 8–9 are each joined into one caption, leaving
            ' row 1 to label the limit and value columns separately.
            .MergedRanges.Add(.GetCellRange(0, 6, 0, 7))
            .MergedRanges.Add(.GetCellRange(0, 8, 0, 9))

            ' Condition names longer than the 150-pixel column are cut with an ellipsis instead of
            ' wrapping or overflowing.
            .Cols(2).Style.Trimming = StringTrimming.EllipsisCharacter


            For Each c As C1.Win.C1FlexGrid.Column In .Cols
                c.AllowDragging = False
                c.AllowResizing = False
                c.AllowSorting = False

                ' Same rule as the records grid: columns are named by literal strings but matched
                ' by eColNameConditions value, so each enum value must equal its column position
                ' (Index 0 to Example 10).
                Select Case c.Index
                    Case eColNameConditions.Index, eColNameConditions.Name, eColNameConditions.Example
                        c.AllowEditing = False
                        c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                    Case eColNameConditions.Negation, eColNameConditions.LeftLimit, eColNameConditions.RightLimit
                        c.AllowEditing = True
                        c.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                    Case eColNameConditions.Value, eColNameConditions.LeftValue, eColNameConditions.RightValue
                        c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        c.AllowEditing = True
                    Case eColNameConditions.TypeCondition
                        c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        c.AllowEditing = True
                End Select

            Next

            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .EndUpdate()

        End With

        ' Result conditions has two rows with a fixed caption column. Row 1 is read-only, so only
        ' row 0's value cell is left open to editing.
        With flxResultConditions
            .BeginUpdate()
            .Cols.Count = 2
            .Cols.Fixed = 1
            .Rows.Fixed = 0
            .Rows.Count = 2
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
            .ScrollBars = ScrollBars.Horizontal
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            .Rows(1).AllowEditing = False
            .EndUpdate()

        End With
        'events

        With flxEventsInRecord
            .BeginUpdate()
            ' Six columns are created but only the five eColEvents members below are named and
            ' sized; the sixth keeps default settings.
            .Cols.Count = 6
            .Cols.Fixed = 1

            ' Eleven rows with one fixed row leave ten event rows.
            .Rows.Count = 11
            .Rows.Fixed = 1

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never

            .ScrollBars = ScrollBars.Vertical

            .Cols(eColEvents.Item).Name = "Item"
            .Cols(eColEvents.State).Name = "State"
            .Cols(eColEvents.Name).Name = "Name"
            .Cols(eColEvents.Trigger).Name = "Trigger"
            .Cols(eColEvents.Addition).Name = "Addition"

            .Cols(eColEvents.Item).Width = 40
            .Cols(eColEvents.State).Width = 70
            .Cols(eColEvents.Name).Width = 180
            .Cols(eColEvents.Trigger).Width = 60
            .Cols(eColEvents.Addition).Width = 120

            .Cols(eColEvents.State).AllowEditing = True
            .Cols(eColEvents.Name).AllowEditing = True
            .Cols(eColEvents.Trigger).AllowEditing = False
            .Cols(eColEvents.Addition).AllowEditing = True


            ' Text and images are centred by default. The Name column then switches its data cells
            ' to left alignment, while its header stays centred through TextAlignFixed.
            .Styles.Normal.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            .Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(eColEvents.Name).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(eColEvents.Name).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter


            For Each c As C1.Win.C1FlexGrid.Column In .Cols
                c.AllowDragging = False
                c.AllowResizing = False
                c.AllowSorting = False
                Select Case c.Index
                    ' Item and State also centre at column level, so they stay centred even if the
                    ' Normal style alignment is changed.
                    Case eColEvents.Item, eColEvents.State
                        c.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                        c.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                End Select
            Next

            .EndUpdate()
        End With

        'snapshots
        With flxSnapShotsConfig
            ' Snapshot configuration is a name/value list with one header row and nine setting
            ' rows.
            .BeginUpdate()
            .Cols.Count = 2
            .Rows.Count = 10
            .Rows.Fixed = 1
            ' The cursor starts on the value column of row 2, the second row below the header.
            .Col = 1
            .Row = 2
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never

            .Cols(0).Name = "Name"
            .Cols(1).Name = "Value"
            ' Values are typed UInt32, right-aligned and editable, while the Name column next to
            ' them is read-only.
            .Cols(1).DataType = GetType(UInt32)
            .Cols(0).Width = 160
            .Cols(0).AllowEditing = False
            .Cols(1).AllowEditing = True
            .Styles.Normal.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            .Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.EmptyArea.BackColor = SystemColors.Control
            .Cols(0).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .EndUpdate()
        End With

        ' Snapshot info is fully read-only, with a 40-pixel fixed first column and one header row
        ' above nine rows.
        With flxSnapShotsInfo
            .BeginUpdate()
            .Cols.Count = 2
            .Cols.Fixed = 1
            .Rows.Fixed = 1
            .Rows.Count = 10
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never

            .ScrollBars = ScrollBars.Vertical
            .Cols(0).Width = 40

            .AllowEditing = False

            .Styles.Normal.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            .Styles.Normal.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Styles.EmptyArea.BackColor = SystemColors.Control
            .EndUpdate()
        End With

    End Sub
#End Region

End Class
