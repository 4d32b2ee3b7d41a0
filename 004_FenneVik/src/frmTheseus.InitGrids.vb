' Lays out the form's C1FlexGrid controls as fixed pixel layouts. The two phase grids get a 5×7
' cell lattice, and each control is sized to exactly the sum of its columns and rows. Next come a
' 4×8 numbered status grid, a one-column owner-drawn status grid, and a 17×9 state grid with
' merged bars and thin separator columns. Last are two identical axis grids labelled P and Q.
' Every grid except the phase grids is changed between BeginUpdate and EndUpdate, so it repaints
' once after all its settings are in place.
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports C1.Win
Imports ScintillaNET


Partial Friend Class frmTheseus
    Inherits System.Windows.Forms.Form

#Region "Pages / Svg Files"
#Region "Main Grids & Theseus"

    ''' <summary>
    ''' All sizes come from the local pixel values below. For each phase grid the columns are
    ''' 3+3+10+3+3 = 22 wide and the rows are 3+3+10+3+10+3+3 = 35 high. That gives a 22×35 control.
    ''' </summary>
    Private Sub InitSevList()
        Dim cs As CellStyle = Nothing ' Style -> Grid
        Dim cs_hor As CellStyle = Nothing ' Style -> Grid
        Dim cs_ver As CellStyle = Nothing ' Style -> Grid
        Dim i As Byte
        Dim iColPos As Byte
        ' This one value sets both the middle column width and the height of rows 2 and 4.
        ' Changing it resizes the measuring boxes in both directions.
        Dim tmpMessHeight As Integer = 10 ' Messbox als Pixel

        Dim iMessPlace_RowDistance As Integer = tmpMessHeight
        Dim iMessPlace_ColDisance As Integer = 3
        ' The row gap reuses the column distance. The gap rows, the gap columns and the border
        ' width of the red styles all follow the same value of 3.
        Dim iMessPlace_RowGap As Integer = iMessPlace_ColDisance
        Dim iVizuPlace_MessPlace As Integer = 3
        Dim iMessPlace_VizuPlace As Integer = 3
        Dim iGeneralTopDisance As Integer = 3
        Dim iGeneralLeftDisance As Integer = 3
        Dim iGeneralTotalWidth As Integer
        Dim iGeneralTotalHeight As Integer

        ' Topologie: Rechtecke mit Grid & Größenberechnung 
        For Each fra In {fraPhase_0, fraPhase_1}
            With fra

                .HighLight = HighLightEnum.Never
                .AllowEditing = False
                .AllowSorting = AllowSortingEnum.None
                ' Rahmen links nicht anzeigen
                .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
                .FocusRect = FocusRectEnum.None
                .BorderStyle = Util.BaseControls.BorderStyleEnum.None
                .BackColor = Color.Black
                .Styles.Normal.Border.Color = Color.Black
                .Cols.Count = 5
                .Cols(0).Width = iVizuPlace_MessPlace
                .Cols(1).Width = iMessPlace_ColDisance
                .Cols(2).Width = tmpMessHeight
                .Cols(3).Width = iMessPlace_ColDisance
                .Cols(4).Width = iMessPlace_VizuPlace
                ' Reset for each grid, because the total is shared across loop passes. Without the
                ' reset the second grid would come out 44 wide instead of 22.
                iGeneralTotalWidth = 0
                For iCol As Integer = 0 To .Cols.Count - 1
                    iGeneralTotalWidth += CInt(.Cols(iCol).Width)
                Next ' alle Spalten

                .Rows.Count = 7
                .Rows(0).Height = iGeneralTopDisance
                .Rows(1).Height = iMessPlace_RowGap
                .Rows(2).Height = iMessPlace_RowDistance
                .Rows(3).Height = iMessPlace_RowGap
                .Rows(4).Height = iMessPlace_RowDistance
                .Rows(5).Height = iMessPlace_RowGap
                .Rows(6).Height = iGeneralLeftDisance
                ' Reset for each grid for the same reason. Without it the second grid's height
                ' would add onto the first grid's 35.
                iGeneralTotalHeight = 0
                For iRow As Integer = 0 To .Rows.Count - 1
                    iGeneralTotalHeight += CInt(.Rows(iRow).Height)
                Next ' alle Zeilen

                ' Sizing the control to the exact cell totals leaves no empty area and no room for
                ' scrolling.
                .Width = iGeneralTotalWidth
                .Height = iGeneralTotalHeight

                cs_hor = IIf(.Styles.Contains("newHorStyle"), .Styles("newHorStyle"), .Styles.Add("newHorStyle"))
                cs_ver = IIf(.Styles.Contains("newVerStyle"), .Styles("newVerStyle"), .Styles.Add("newVerStyle"))

                With cs_hor
                    .Border.Direction = BorderDirEnum.Horizontal
                    ' The border is as wide as the gap columns and rows, so a red line fills a
                    ' 3-pixel gap.
                    .Border.Width = iMessPlace_ColDisance
                    .Border.Color = Color.Red
                    .Border.Style = BorderStyleEnum.Flat
                End With

                With cs_ver
                    .Border.Direction = BorderDirEnum.Vertical
                    .Border.Width = iMessPlace_ColDisance
                    .Border.Color = Color.Red
                    .Border.Style = BorderStyleEnum.Flat
                End With

            End With
        Next ' fraPhase_x

        ' 4 rows × 8 columns of 50×50 cells with double borders give 32 equal squares.
        With flxGrdGenStatus
            .BeginUpdate()

            .Cols.Count = 8
            .Rows.Count = 4
            .ScrollBars = ScrollBars.None
            .ShowSortPosition = ShowSortPositionEnum.None
            .ShowButtons = ShowButtonsEnum.WithFocus
            .HighLight = HighLightEnum.Never
            .KeyActionEnter = KeyActionEnum.None
            .KeyActionTab = KeyActionEnum.None
            .FocusRect = FocusRectEnum.None
            .AllowResizing = AllowResizingEnum.None
            .AllowEditing = False

            .Styles.Normal.Border.Direction = BorderDirEnum.Both
            .Styles.Normal.Border.Style = BorderStyleEnum.Double

            For Each rw As Row In .Rows
                rw.Height = 50
            Next
            For Each col As Column In .Cols
                col.Width = 50
            Next

            ' Cell (i, c) gets j = i*8 + c + 1, so the values run from 1 to 31 in row order. The
            ' last cell (3,7) would be 32, fails the j < 32 test and stays empty. As a Byte, j
            ' ends at 33, well inside its range.
            Dim j As Byte = 1
            For i = 0 To .Rows.Count - 1
                For iColPos = 0 To .Cols.Count - 1
                    If j < 32 Then
                        flxGrdGenStatus(i, iColPos) = j
                    End If
                    j += 1
                Next
            Next

            .EndUpdate()
            .Refresh()
        End With ' flxGrdGenStatus


        ' Single column, eight rows. ExtendLastCol stretches that column to the grid's width, so
        ' its width of 20 only holds when the grid is narrower than that.
        With FlxGrdStatus_State
            .BeginUpdate()

            .Cols.Count = 1
            .Rows.Count = 8
            .ScrollBars = ScrollBars.None
            .ShowSortPosition = ShowSortPositionEnum.None
            .ShowButtons = ShowButtonsEnum.WithFocus
            .HighLight = HighLightEnum.Never
            .KeyActionEnter = KeyActionEnum.None
            .KeyActionTab = KeyActionEnum.None
            .FocusRect = FocusRectEnum.None
            .AllowResizing = AllowResizingEnum.None
            .AllowEditing = False

            .Styles.EmptyArea.BackColor = SystemColors.Control
            ' Rahmen links nicht anzeigen
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .ExtendLastCol = True

            .Cols(0).Width = 20
            ' Images are scaled into the cell and shown next to the text, 10 pixels apart.
            .Cols(0).ImageAlign = ImageAlignEnum.Scale
            .Cols(0).ImageAndText = True
            .Cols(0).StyleNew.ImageSpacing = 10

            ' In owner-draw mode each cell raises OwnerDrawCell, so a handler can paint the cell
            ' before or instead of the default drawing.
            .DrawMode = DrawModeEnum.OwnerDraw

            ' A horizontal black border on row 2 splits the eight rows into a top group and a
            ' bottom group.
            .Rows(2).StyleNew.Border.Direction = BorderDirEnum.Horizontal
            .Rows(2).StyleNew.Border.Color = Color.Black

            .Styles.Normal.BackColor = SystemColors.Control
            .EndUpdate()
            .Refresh()

        End With ' FlxGrdStatus_State

        ' Singlethemes.State
        With FlxGrdState
            ' The layout is two blocks of columns, 1–3 and 5–7, at 48/140/75 pixels. Columns 0 and
            ' 4 are 5-pixel separators. Rows 2 and 13 are full-width merged bars, and rows 3 and
            ' 14 are 5-pixel spacers below them.
            .BeginUpdate()

            .Cols.Count = 9
            .Rows.Count = 17
            .ScrollBars = ScrollBars.None
            .ShowSortPosition = ShowSortPositionEnum.None
            .ShowButtons = ShowButtonsEnum.WithFocus
            .HighLight = HighLightEnum.Never
            .KeyActionEnter = KeyActionEnum.None
            .KeyActionTab = KeyActionEnum.None
            .FocusRect = FocusRectEnum.None
            .AllowEditing = False
            ' Custom merging is needed for the MergedRanges entries below to take effect. With any
            ' other setting the two bars would show as single cells.
            .AllowMerging = AllowMergingEnum.Custom
            .Styles.EmptyArea.BackColor = SystemColors.Control
            ' Rahmen links nicht anzeigen
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None

            .Styles.Normal.Border.Direction = BorderDirEnum.Both
            .Styles.Normal.Border.Color = Color.Black
            .Styles.Normal.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.ImageAlign = ImageAlignEnum.Scale
            .Styles.Normal.BackColor = SystemColors.Control

            ' Zeile zwischen Meßpunkten -> Alle Meßpunkte miteinander verbinden
            .Cols(0).StyleNew.Border.Style = BorderStyleEnum.None
            .Cols(4).StyleNew.Border.Style = BorderStyleEnum.None
            .Cols(8).StyleNew.Border.Style = BorderStyleEnum.None


            ' Merges row 2 across columns 0–7 into one bar. Column 8 stays outside the merge.
            .MergedRanges.Add(.GetCellRange(2, 0, 2, 7))

            .Rows(0).StyleNew.Border.Direction = BorderDirEnum.Horizontal
            ' The bar rows have no border, and the row below each carries only a horizontal line.
            ' Each bar is therefore followed by one 5-pixel ruled strip.
            .Rows(2).StyleNew.Border.Style = BorderStyleEnum.None
            .Rows(3).StyleNew.Border.Direction = BorderDirEnum.Horizontal

            .MergedRanges.Add(.GetCellRange(13, 0, 13, 7))

            .Rows(13).StyleNew.Border.Style = BorderStyleEnum.None
            .Rows(14).StyleNew.Border.Direction = BorderDirEnum.Horizontal

            ' breite und höhe
            .Cols(0).WidthDisplay = 5
            .Cols(1).WidthDisplay = 48
            .Cols(2).WidthDisplay = 140
            .Cols(3).WidthDisplay = 75

            .Cols(4).WidthDisplay = 5
            .Cols(5).WidthDisplay = 48
            .Cols(6).WidthDisplay = 140
            .Cols(7).WidthDisplay = 75

            .Rows(3).HeightDisplay = 5
            .Rows(14).HeightDisplay = 5
            ' leichten Rahmen zwischen den Leisten
            If .Styles("new") Is Nothing Then
                .Styles.Add("new")
            End If
            cs = .Styles("new")
            cs.Border.Direction = BorderDirEnum.Vertical

            ' The vertical-line style goes on rows 1, 4–12, 15 and 16 of separator column 4.
            ' Header row 0, the merged bars in rows 2 and 13, and the spacer rows 3 and 14 are
            ' left out, so the line breaks at those rows.
            .SetCellStyle(1, 4, cs)
            .SetCellStyle(4, 4, cs)
            .SetCellStyle(5, 4, cs)
            .SetCellStyle(6, 4, cs)
            .SetCellStyle(7, 4, cs)
            .SetCellStyle(8, 4, cs)
            .SetCellStyle(9, 4, cs)
            .SetCellStyle(10, 4, cs)
            .SetCellStyle(11, 4, cs)
            .SetCellStyle(12, 4, cs)
            .SetCellStyle(15, 4, cs)
            .SetCellStyle(16, 4, cs)

            ' The same rows of the left separator column 0 get the style, so both blocks have
            ' matching left edges.
            .SetCellStyle(1, 0, cs)
            .SetCellStyle(4, 0, cs)
            .SetCellStyle(5, 0, cs)
            .SetCellStyle(6, 0, cs)
            .SetCellStyle(7, 0, cs)
            .SetCellStyle(8, 0, cs)
            .SetCellStyle(9, 0, cs)
            .SetCellStyle(10, 0, cs)
            .SetCellStyle(11, 0, cs)
            .SetCellStyle(12, 0, cs)
            .SetCellStyle(15, 0, cs)
            .SetCellStyle(16, 0, cs)

            .EndUpdate()
            .Refresh()
        End With ' FlxGrdState

        ' xAchse für erste Anzeige
        With flxGrdGensShareXAchse1
            ' Three rows in one column. Row 0 stays empty as a header, and rows 1 and 2 hold the
            ' labels.
            .BeginUpdate()

            .Cols.Count = 1
            .Rows.Count = 3
            .ScrollBars = ScrollBars.None
            .ShowSortPosition = ShowSortPositionEnum.None
            .ShowButtons = ShowButtonsEnum.WithFocus
            .HighLight = HighLightEnum.Never
            .KeyActionEnter = KeyActionEnum.None
            .KeyActionTab = KeyActionEnum.None
            .FocusRect = FocusRectEnum.None
            .AllowEditing = False
            .Styles.EmptyArea.BackColor = SystemColors.Control
            ' Rahmen links nicht anzeigen
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None

            .Styles.Normal.Border.Style = BorderStyleEnum.None
            .Styles.Normal.TextAlign = TextAlignEnum.LeftCenter
            .Styles.Normal.BackColor = SystemColors.Control

            ' The new font takes the current name and size and switches only the style to bold.
            .Cols(0).StyleNew.Font = New Font(.Cols(0).StyleNew.Font.Name, .Cols(0).StyleNew.Font.Size, FontStyle.Bold)
            ' Die xAchse-Beschriftungen
            flxGrdGensShareXAchse1(1, 0) = "P"
            flxGrdGensShareXAchse1(2, 0) = "Q"

            .EndUpdate()
        End With

        ' xAchse für zweite Anzeige
        With flxGrdGensShareXAchse2
            ' This is a copy of the first axis setup. Any change to layout or labels must be made
            ' in both blocks to keep the two displays aligned.
            .BeginUpdate()

            .Cols.Count = 1
            .Rows.Count = 3
            .ScrollBars = ScrollBars.None
            .ShowSortPosition = ShowSortPositionEnum.None
            .ShowButtons = ShowButtonsEnum.WithFocus
            .HighLight = HighLightEnum.Never
            .KeyActionEnter = KeyActionEnum.None
            .KeyActionTab = KeyActionEnum.None
            .FocusRect = FocusRectEnum.None
            .AllowEditing = False

            .Styles.EmptyArea.BackColor = SystemColors.Control
            ' Rahmen links nicht anzeigen
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None

            .Styles.Normal.Border.Style = BorderStyleEnum.None
            .Styles.Normal.TextAlign = TextAlignEnum.LeftCenter
            .Styles.Normal.BackColor = SystemColors.Control

            ' Bold labels, built from the current font just as in the first axis grid.
            .Cols(0).StyleNew.Font = New Font(.Cols(0).StyleNew.Font.Name, .Cols(0).StyleNew.Font.Size, FontStyle.Bold)
            ' Die xAchse-Beschriftungen
            flxGrdGensShareXAchse2(1, 0) = "P"
            flxGrdGensShareXAchse2(2, 0) = "Q"

            .EndUpdate()
        End With

    End Sub ' InitSevList 

#End Region ' Main Grids & Theseus
#End Region ' Pages / Svg Files

End Class
