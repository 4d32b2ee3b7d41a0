' Sets up six read-only grids on the governor information form and prints a report of its
' parameters. InitSevList gives each grid the same look and behaviour, then sets its column count,
' widths and alignment, and widens it when a vertical scroll bar is showing. The print button
' calls PrintParams. PrintParams renders a C1PrintDocument while the communication timeout is
' switched, switches it back, and then opens the finished document in a preview form. Rendering
' must stay between the two timeout calls, and the preview must come after the second one.
#Region "Imports"
Imports C1.Win.C1FlexGrid
Imports C1.C1Preview
Imports System.Drawing.Printing
Imports PLC
#End Region

Partial Friend Class frmGovernorInfo
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form Designer erstellter Code "
#End Region

    ''' <summary>
    ''' Each With block repeats the same base settings: no sort marks, no highlight, no focus
    ''' rectangle, no editing and no resizing. Only the row, column and alignment values differ from
    ''' grid to grid, so a new grid can copy one block and change those values.
    ''' </summary>
    Private Sub InitSevList()
        With FlxSensoren
            .ShowSortPosition = 0
            .ShowButtons = ShowButtonsEnum.Always
            .HighLight = 0
            .DrawMode = DrawModeEnum.Normal
            .KeyActionTab = 0
            .FocusRect = FocusRectEnum.None
            .AllowEditing = False
            .AllowResizing = 0
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.Border.Style = BorderStyleEnum.Flat
            ' Data cells use the header border colour, so lines in the header rows and the body
            ' look the same.
            .Styles.Normal.Border.Color = .Styles.Fixed.Border.Color
            .ScrollBars = ScrollBars.Vertical
            ' Two header rows are used here: row 0 can merge across columns, and row 1 carries the
            ' per-column captions.
            .Rows.Fixed = 2
            .Cols.Fixed = 0

            ' Widths add up to 585 pixels (55+140+120+100+110+60), which sets the space the grid's
            ' body needs.
            .Cols.Count = 6
            .Cols(0).Width = 55
            .Cols(1).Width = 140
            .Cols(2).Width = 120
            .Cols(3).Width = 100
            .Cols(4).Width = 110
            .Cols(5).Width = 60


            ' The check runs right after the columns are sized, so the grid only widens if a
            ' vertical bar is already visible at this point. When it does, it grows by the system
            ' scroll bar width so the bar doesn't cover the last column.
            If .ScrollBarsVisible = ScrollBars.Vertical Then
                .Width += SystemInformation.VerticalScrollBarWidth
            End If


            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter
            ' This column sets image alignment instead of text alignment, so anything it shows is
            ' placed by its image and not by its text.
            .Cols(5).ImageAlign = ImageAlignEnum.CenterCenter

            ' Merging is limited to fixed cells and turned on only for row 0. Neighbouring header
            ' cells in that row with equal text join into one wide cell, while row 1 keeps
            ' separate captions.
            .AllowMerging = AllowMergingEnum.FixedOnly
            .Rows(0).AllowMerging = True

            ' Row 1 is twice the default height. Together with word wrap, this gives captions room
            ' for two lines.
            .Rows(1).Height = 2 * .Rows.DefaultSize

            ' Word wrap is set on the Normal style, so it applies to data cells as well as
            ' headers.
            .Styles.Normal.WordWrap = True

        End With


        ' This grid has one header row and no merging, and its five columns add up to 500 pixels.
        ' Unlike FlxSensoren, it leaves the border style at its default.
        With FlxSchalter
            .ShowSortPosition = 0
            .ShowButtons = ShowButtonsEnum.Always
            .HighLight = 0
            .DrawMode = DrawModeEnum.Normal
            .KeyActionTab = 0
            .FocusRect = FocusRectEnum.None
            .AllowEditing = False
            .AllowResizing = 0
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.Border.Color = .Styles.Fixed.Border.Color
            .ScrollBars = ScrollBars.Vertical
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .Cols.Count = 5
            .Cols(0).Width = 55
            .Cols(1).Width = 150
            .Cols(2).Width = 130
            .Cols(3).Width = 65
            .Cols(4).Width = 100

            If .ScrollBarsVisible = ScrollBars.Vertical Then
                .Width += SystemInformation.VerticalScrollBarWidth
            End If

            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).TextAlign = TextAlignEnum.CenterCenter

        End With

        ' The narrow 55-pixel column is in the middle and left-aligned, while the wide first
        ' column is centred.
        With FlxADChannel
            .ShowSortPosition = 0
            .ShowButtons = ShowButtonsEnum.Always
            .HighLight = 0
            .DrawMode = DrawModeEnum.Normal
            .KeyActionTab = 0
            .FocusRect = FocusRectEnum.None
            .AllowEditing = False
            .AllowResizing = 0
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.Border.Color = .Styles.Fixed.Border.Color
            .ScrollBars = ScrollBars.Vertical
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .Cols.Count = 3
            .Cols(0).Width = 150
            .Cols(1).Width = 55
            .Cols(2).Width = 150
            If .ScrollBarsVisible = ScrollBars.Vertical Then
                .Width += SystemInformation.VerticalScrollBarWidth
            End If


            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.LeftCenter

        End With

        ' The last column uses image alignment, in the same way as column 5 of FlxSensoren.
        With flxDAChannel
            .ShowSortPosition = 0
            .ShowButtons = ShowButtonsEnum.Always
            .HighLight = 0
            .DrawMode = DrawModeEnum.Normal
            .KeyActionTab = 0
            .FocusRect = FocusRectEnum.None
            .AllowEditing = False
            .AllowResizing = 0
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.Border.Color = .Styles.Fixed.Border.Color
            .ScrollBars = ScrollBars.Vertical
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .Cols.Count = 5
            .Cols(0).Width = 120
            .Cols(1).Width = 55
            .Cols(2).Width = 150
            .Cols(3).Width = 150
            .Cols(4).Width = 60
            If .ScrollBarsVisible = ScrollBars.Vertical Then
                .Width += SystemInformation.VerticalScrollBarWidth
            End If


            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.LeftCenter
            .Cols(3).TextAlign = TextAlignEnum.CenterCenter
            .Cols(4).ImageAlign = ImageAlignEnum.CenterCenter


        End With

        ' The layout matches FlxADChannel except for a wider third column, 200 pixels instead of
        ' 150.
        With FlxDigitalIn
            .ShowSortPosition = 0
            .ShowButtons = ShowButtonsEnum.Always
            .HighLight = 0
            .DrawMode = DrawModeEnum.Normal
            .AllowEditing = False
            .AllowResizing = 0
            .KeyActionTab = 0
            .FocusRect = FocusRectEnum.None
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.Border.Color = .Styles.Fixed.Border.Color
            .ScrollBars = ScrollBars.Vertical
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .Cols.Count = 3
            .Cols(0).Width = 150
            .Cols(1).Width = 55
            .Cols(2).Width = 200

            If .ScrollBarsVisible = ScrollBars.Vertical Then
                .Width += SystemInformation.VerticalScrollBarWidth
            End If


            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.LeftCenter
        End With

        ' The first three columns repeat FlxDigitalIn; two more left-aligned columns of 55 and 150
        ' pixels follow.
        With FlxDigitalOut
            .ShowSortPosition = 0
            .ShowButtons = ShowButtonsEnum.Always
            .HighLight = 0
            .DrawMode = DrawModeEnum.Normal
            .AllowEditing = False
            .AllowResizing = 0
            .KeyActionTab = 0
            .FocusRect = FocusRectEnum.None
            .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
            .Styles.Normal.Border.Color = .Styles.Fixed.Border.Color
            .ScrollBars = ScrollBars.Vertical
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .Cols.Count = 5
            .Cols(0).Width = 150
            .Cols(1).Width = 55
            .Cols(2).Width = 200
            .Cols(3).Width = 55
            .Cols(4).Width = 150
            If .ScrollBarsVisible = ScrollBars.Vertical Then
                .Width += SystemInformation.VerticalScrollBarWidth
            End If


            .Cols(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(1).TextAlign = TextAlignEnum.LeftCenter
            .Cols(2).TextAlign = TextAlignEnum.LeftCenter
            .Cols(3).TextAlign = TextAlignEnum.LeftCenter
            .Cols(4).TextAlign = TextAlignEnum.LeftCenter
        End With

    End Sub

    ''' <summary>
    ''' The handler only hands off to PrintParams, so printing can also be started without the
    ''' button.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        PrintParams()
    End Sub


    Private Sub PrintParams()

        Dim objPreview As C1PrintDocument
        Dim objForm As frmPrint
        Dim bState As Boolean

        objPreview = New C1PrintDocument
        ' bState has not been assigned yet, so this call gets False; the second call, after
        ' rendering, gets True.
        Call Kommunikation.CommChangeTimeOut(bState)

        ' A fresh PrinterSettings is passed, so the report is rendered with default printer
        ' settings, not any setting chosen earlier.
        RenderReport(New PrinterSettings, objPreview)

        bState = True
        Call Kommunikation.CommChangeTimeOut(bState)
        ' The preview form receives the rendered document and opens in preview mode, with copies
        ' asked for through GetCopies.
        objForm = New frmPrint(objPreview, PrintDest.Preview, PrintMode.GetCopies)

        ' The form is shown through ShowModalWindow only after the timeout has been set back.
        Call ShowModalWindow(objForm)

    End Sub

End Class
