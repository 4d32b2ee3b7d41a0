Option Strict Off
Option Explicit On

''' <summary>
''' Print sheets of the list windows (stored/current errors, bit collections, session
''' information): a page header with the window title, the date and an empty description row
''' (frmPrint writes the print description into it), then the grids as tables or the label
''' texts of a window section by section.
''' </summary>
Module modGridReport

    ''' <summary>
    ''' Builds the page header; wDescriptionRow is the row frmPrint(doc, 0, wDescriptionRow) fills.
    ''' </summary>
    Private Sub RenderReportHeader(ByVal oPrnDoc As C1.C1Preview.C1PrintDocument, ByVal sTitle As String, ByVal wDescriptionRow As Integer)
        Dim oHeader As New C1.C1Preview.RenderTable(oPrnDoc)
        oPrnDoc.Clear()
        oPrnDoc.DefaultUnit = C1.C1Preview.UnitTypeEnum.Mm
        oPrnDoc.PageLayout.PageSettings.PaperKind = Printing.PaperKind.A4
        oPrnDoc.PageLayout.PageSettings.LeftMargin = 10
        oPrnDoc.PageLayout.PageSettings.TopMargin = 10
        oPrnDoc.PageLayout.PageSettings.RightMargin = 10
        oPrnDoc.PageLayout.PageSettings.BottomMargin = 10
        oHeader.Rows.Count = Math.Max(wDescriptionRow + 1, 2)
        oHeader.Cols.Count = 2
        oHeader.Cells(0, 0).Text = sTitle
        oHeader.Cells(0, 0).Style.Font = New Font(sFontArial, 12, FontStyle.Bold, GraphicsUnit.Point)
        oHeader.Cells(0, 1).Text = Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString
        oHeader.Cells(0, 1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
        oHeader.Cells(1, 0).Text = MainModule.ProgramInfo
        oHeader.Cells(wDescriptionRow, 0).SpanCols = 2
        oHeader.Rows(wDescriptionRow).Visible = False
        oPrnDoc.PageLayout.PageHeader = oHeader
    End Sub

    ''' <summary>One table per grid: the captions of the visible columns, then every visible row.</summary>
    Public Sub RenderGridReport(ByVal oPrnDoc As C1.C1Preview.C1PrintDocument, ByVal sTitle As String, ByVal wDescriptionRow As Integer, ByVal ParamArray oGrids() As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim lRow, lCol, wCol, wRow As Integer
        RenderReportHeader(oPrnDoc, sTitle, wDescriptionRow)
        For Each oGrid As C1.Win.C1FlexGrid.C1FlexGrid In oGrids
            If oGrid Is Nothing Then Continue For
            Dim oTable As New C1.C1Preview.RenderTable(oPrnDoc)
            Dim lCols As New List(Of Integer)
            For lCol = 0 To oGrid.Cols.Count - 1
                If oGrid.Cols(lCol).Visible Then lCols.Add(lCol)
            Next lCol
            oTable.Cols.Count = Math.Max(lCols.Count, 1)
            oTable.Rows.Count = 0
            wRow = 0
            For lRow = 0 To oGrid.Rows.Count - 1
                If Not oGrid.Rows(lRow).Visible Then Continue For
                oTable.Rows.Count = wRow + 1
                For wCol = 0 To lCols.Count - 1
                    If lRow = 0 AndAlso oGrid.Cols(lCols(wCol)).Caption <> "" Then
                        oTable.Cells(wRow, wCol).Text = oGrid.Cols(lCols(wCol)).Caption
                    Else
                        oTable.Cells(wRow, wCol).Text = oGrid.GetDataDisplay(lRow, lCols(wCol))
                    End If
                Next wCol
                If lRow < oGrid.Rows.Fixed Then oTable.Rows(wRow).Style.Font = New Font(sFontArial, 9, FontStyle.Bold, GraphicsUnit.Point)
                wRow += 1
            Next lRow
            oTable.Style.Borders.All = C1.C1Preview.LineDef.Default
            oTable.Style.Font = New Font(sFontArial, 9, FontStyle.Regular, GraphicsUnit.Point)
            oPrnDoc.Body.Children.Add(oTable)
            oPrnDoc.Body.Children.Add(New C1.C1Preview.RenderText() With {.Text = " "})
        Next
    End Sub

    ''' <summary>
    ''' The label and text box texts of each group box of oForm, as "caption: value" lines in
    ''' their order on the window (top to bottom, left to right).
    ''' </summary>
    Public Sub RenderControlsReport(ByVal oPrnDoc As C1.C1Preview.C1PrintDocument, ByVal oForm As Form, ByVal wDescriptionRow As Integer)
        RenderReportHeader(oPrnDoc, oForm.Text, wDescriptionRow)
        RenderControlsOf(oPrnDoc, oForm)
    End Sub

    Private Sub RenderControlsOf(ByVal oPrnDoc As C1.C1Preview.C1PrintDocument, ByVal oParent As Control)
        Dim oControls As List(Of Control) = oParent.Controls.Cast(Of Control).Where(Function(c) c.Visible Or Not oParent.Visible).OrderBy(Function(c) c.Top).ThenBy(Function(c) c.Left).ToList()
        Dim sLine As String = ""
        Dim lLineTop As Integer = Integer.MinValue
        For Each oControl As Control In oControls
            If TypeOf oControl Is Label Or TypeOf oControl Is TextBox Then
                If oControl.Text.Trim = "" Then Continue For
                ' Controls on about the same height form one line.
                If Math.Abs(oControl.Top - lLineTop) > 6 AndAlso sLine <> "" Then
                    oPrnDoc.Body.Children.Add(New C1.C1Preview.RenderText() With {.Text = sLine})
                    sLine = ""
                End If
                If sLine = "" Then lLineTop = oControl.Top
                sLine &= If(sLine = "", "", "  ") & oControl.Text.Trim
            ElseIf oControl.HasChildren Then
                If sLine <> "" Then oPrnDoc.Body.Children.Add(New C1.C1Preview.RenderText() With {.Text = sLine})
                sLine = ""
                If TypeOf oControl Is GroupBox AndAlso oControl.Text.Trim <> "" Then
                    Dim oCaption As New C1.C1Preview.RenderText() With {.Text = oControl.Text.Trim()}
                    oCaption.Style.Font = New Font(sFontArial, 10, FontStyle.Bold, GraphicsUnit.Point)
                    oPrnDoc.Body.Children.Add(oCaption)
                End If
                RenderControlsOf(oPrnDoc, oControl)
            End If
        Next
        If sLine <> "" Then oPrnDoc.Body.Children.Add(New C1.C1Preview.RenderText() With {.Text = sLine})
    End Sub

End Module
