Imports C1.Win.C1FlexGrid
Imports System.Math

''' <summary>
''' Adds an editable filter row below the fixed rows of a C1FlexGrid and turns its text into column
''' filters. It also draws the sort glyph and colours the "Color" column.
''' </summary>
Public Class cFilterRow

    Private _flex As C1FlexGrid
    Private _style As CellStyle
    Private _row As Integer = -1
    Private _col As Integer = -1
    Private _order As SortFlags
    Private _sortCol As Integer

    Public Sub New( _
            ByVal flex As C1FlexGrid, _
            Optional ByVal lSortColumn As Integer = -1, _
            Optional ByVal sSortFlags As SortFlags = SortFlags.None)

        ' add filter row
        _flex = flex
        ' The filter row takes the first scrollable index, then becomes fixed. It stays at the top
        ' while scrolling, and sorting leaves it in place.
        _row = _flex.Rows.Fixed
        _flex.Rows.Fixed += 1


        ' build filter style
        _style = _flex.Styles.Add("Filter", _flex.Styles.Frozen)
        _style.BackColor = System.Drawing.SystemColors.Info
        _style.ForeColor = System.Drawing.SystemColors.InfoText
        _style.Border.Direction = BorderDirEnum.Both

        ' apply filter style to filter row
        _flex.Rows(_row).Style = _style


        ' set owner draw
        _flex.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw

        ' initialize sort order and column
        _order = sSortFlags
        _sortCol = lSortColumn

        ' connect event handlers
        AddHandler _flex.KeyDown, AddressOf _flex_KeyDown
        ' Clicks on the filter row are taken over here before the grid changes the selection.
        AddHandler _flex.BeforeMouseDown, AddressOf _flex_BeforeMouseDown
        AddHandler _flex.RowColChange, AddressOf _flex_RowColChange
        AddHandler _flex.AfterEdit, AddressOf _flex_AfterEdit
        AddHandler _flex.KeyUpEdit, AddressOf _flex_KeyUpEdit
        ' Only raised because DrawMode is set to OwnerDraw above.
        AddHandler _flex.OwnerDrawCell, AddressOf _flex_OwnerDrawCell
        AddHandler _flex.BeforeSort, AddressOf _flex_BeforeSort
        AddHandler _flex.BeforeFilter, AddressOf _flex_BeforeFilter
        AddHandler _flex.AfterFilter, AddressOf _flex_AfterFilter

    End Sub

    ' ** event handlers

    Private Sub _flex_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        Dim c As Integer

        ' UP: go to filter row
        If e.KeyCode = Keys.Up AndAlso _flex.Row = _row + 1 Then
            ' Up from the first data row moves into the filter row and keeps the current column.
            _flex.Select(_row, _flex.Col)
            e.Handled = True
        End If

        ' DEL: clear filter
        If e.KeyCode = Keys.Delete AndAlso _flex.Row = _row Then
            ' clear filter row
            For c = _flex.Cols.Fixed To _flex.Cols.Count - 1
                ' Delete clears only non-fixed columns. Clear below also clears fixed ones.
                _flex(_row, c) = Nothing
            Next c

            ' refresh filter
            UpdateFilter()

            ' no more event processing
            e.Handled = True
        End If

    End Sub

    Private Sub _flex_OwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs)

        Dim bmp As Image
        Dim x, y As Integer

        ' draw sort glyphs on sort column (this affects MoveableColumns)
        If e.Measuring Then Return
        ' Only the top header row gets the glyph. For bounds Y=0, height 20 and an 8-pixel glyph,
        ' y = 20/2 - 8/2 = 6, and the glyph sits 13 pixels in from the right edge.
        If e.Row = 0 And e.Col = _sortCol Then

            ' measure glyph
            Select Case _order
                Case SortFlags.Ascending : bmp = _flex.Glyphs(GlyphEnum.Ascending)
                Case SortFlags.Descending : bmp = _flex.Glyphs(GlyphEnum.Descending)
                Case Else : bmp = Nothing
            End Select
            ' With no sort order set, the cell is drawn normally.
            If bmp Is Nothing Then Return

            ' draw cell and glyph
            e.DrawCell(DrawCellFlags.All)
            x = e.Bounds.Right - 13
            y = CInt((e.Bounds.Height - e.Bounds.Y) / 2 - bmp.Height / 2)
            e.Graphics.DrawImage(bmp, x, y)
            e.Handled = True
        ElseIf e.Row > 1 And _flex.Cols(e.Col).Name = "Color" Then
            'Goes through all cells in Colorcolumn and sets color depending on RowStyle 
            'HINT: RowStyle must be set in Owner Class (e.g. clsHzReaderGraph)
            If _flex.GetCellStyle(e.Row, e.Col) IsNot Nothing Then
                ' Rows 0 and 1 are skipped, which with one header row are the header and the
                ' filter row. Setting the text colour equal to the back colour hides the value, so
                ' only the colour shows.
                Dim tmpstyle As CellStyle
                tmpstyle = _flex.Styles(CellStyleEnum.Normal).Clone
                tmpstyle.BackColor = _flex.GetCellStyle(e.Row, e.Col).BackColor
                tmpstyle.ForeColor = tmpstyle.BackColor
                e.Style = tmpstyle
            End If

        End If
    End Sub

    Private Sub _flex_BeforeSort(ByVal sender As Object, ByVal e As SortColEventArgs)
        ' The first sort on a new column starts Boolean columns descending and others ascending.
        ' Later clicks keep the grid's own order, which is stored for the glyph.
        If _sortCol <> e.Col Then
            ' initial default sort order for text columns
            _sortCol = e.Col
            If _flex.Cols(e.Col).DataType Is GetType(Boolean) Then
                e.Order = SortFlags.Descending
            Else
                e.Order = SortFlags.Ascending
            End If
        End If
        _order = e.Order
    End Sub

    Private Sub _flex_BeforeMouseDown(ByVal sender As Object, ByVal e As BeforeMouseDownEventArgs)
        ' clicks begin edit, but don't change row selection, don't let fg select cell
        If (e.Button And System.Windows.Forms.MouseButtons.Left) <> 0 AndAlso _
                _row > 0 AndAlso _flex.MouseRow = _row Then

            ' begin editing selected cell in filter row
            'We should not change row selection -> no edit starts
            'BUT: Only change col selection -> start edit
            Dim col As Integer = _flex.MouseCol
            ' A click on a fixed column selects the whole filter row and commits any pending edit.
            ' Otherwise the clicked cell is edited. Cancel stops the grid's own selection
            ' handling.
            If col < _flex.Cols.Fixed Then
                _flex.Select(_row, _flex.Cols.Fixed, _row, _flex.Cols.Count - 1)
                _flex.FinishEditing(True)
            Else
                _flex.Select(_row, col)
                _flex.StartEditing()
            End If

            ' don't let flex handle the event
            e.Cancel = True
        End If
    End Sub

    Private Sub _flex_RowColChange(ByVal sender As Object, ByVal e As EventArgs)
        ' start editing when entering the filter row
        'Changes can be done in table after rowchange
        If _row > -1 Then
            ' _col remembers the filter cell already in edit, so StartEditing runs only on
            ' entering a different filter cell.
            If _flex.Row <> _row OrElse _flex.Col <> _col Then
                _col = -1
                If _flex.Row = _row Then
                    _col = _flex.Col
                    _flex.StartEditing()
                End If
            End If
        End If
    End Sub

    Private Sub _flex_KeyUpEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs)

        ' intercept keyup to refresh filters on the fly
        If e.Row = _row Then

            ' remember top row
            Dim tr As Integer = _flex.TopRow

            ' get textbox being edited
            Dim tb As TextBox = _flex.Editor
            ' Editor is Nothing when no edit is active.
            If Not tb Is Nothing Then

                ' set filter
                DoFilter(tb.Text.TrimEnd, e.Col)

                ' refresh filter, adjust display to keep filter edit box visible
                _flex.ApplyFilters()

                ' restore top row if possible
                If tr > 0 AndAlso tr < _flex.Rows.Count AndAlso _
                        _flex.Rows(tr).Visible Then
                    ' Filtering can hide rows and scroll the grid. The old top row is restored
                    ' only if it still exists and is visible.
                    _flex.TopRow = tr
                End If
            End If
        End If
    End Sub

    Private Sub _flex_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)

        ' refresh filter - stay on Filter Row after a change
        If e.Row = _row Then
            ' Rebuilds every column filter from the filter row's displayed text and keeps the
            ' cursor in that row.
            UpdateFilter(True)
        End If
    End Sub

    Private Sub _flex_BeforeFilter(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' Paired with EndUpdate in AfterFilter so the grid repaints once per filter pass.
        _flex.BeginUpdate()
    End Sub
    Private Sub _flex_AfterFilter(ByVal sender As Object, ByVal e As EventArgs)
        _flex.EndUpdate()
    End Sub

    ' ** object model

    ' show/hide filter row
    Public Property Visible() As Boolean
        Get
            Return _flex.Rows(_row).Visible
        End Get
        Set(ByVal value As Boolean)
            _flex.Rows(_row).Visible = value
            ' Hiding the row also turns off filtering, so stale filters stop applying.
            _flex.AllowFiltering = value
        End Set
    End Property

    ' index of column currently sorted on
    Public Property SortColumn() As Integer
        Get
            Return _sortCol
        End Get
        Set(ByVal value As Integer)
            _sortCol = value
        End Set
    End Property

    ' current sort order
    Public Property SortFlags() As SortFlags
        Get
            Return _order
        End Get
        Set(ByVal value As SortFlags)
            _order = value
        End Set
    End Property

    ' clear filter row
    Public Sub Clear()
        Dim c As Integer
        ' clear filter row
        For c = 0 To _flex.Cols.Count - 1
            _flex(_row, c) = Nothing
        Next c

        ' refresh filter
        UpdateFilter(True)
    End Sub

    ' ** implementation

    ' refresh filters
    Public Sub UpdateFilter(Optional ByVal bStayInRow As Boolean = True)
        ' Does nothing while the filter row is hidden.
        If Me.Visible And _row >= 0 Then

            Dim c As Integer

            ' remember top row
            Dim tr As Integer = _flex.TopRow

            ' build filters
            For c = _flex.Cols.Fixed To _flex.Cols.Count - 1
                ' Uses the displayed text, so the filter matches what the user typed. Trailing
                ' spaces are dropped.
                DoFilter(_flex.GetDataDisplay(_row, c).TrimEnd, c)
            Next c

            ' refresh filter, adjust display to keep filter edit box visible
            Try
                _flex.ApplyFilters()
                If bStayInRow Then _flex.Row = _row

                ' restore top row if possible
                If tr < _flex.Rows.Count AndAlso _flex.Rows(tr).Visible Then
                    ' Same top-row restore as in KeyUpEdit.
                    _flex.TopRow = tr
                End If
            Catch
            End Try
        End If

    End Sub
    ''' <summary>
    ''' An empty expression removes the column filter. Boolean columns get a BeginsWith filter.
    ''' Every other column uses Params.CreateFilter.
    ''' </summary>
    Private Sub DoFilter(ByVal expr As String, ByVal col As Integer)
        'build filter
        If expr.Length > 0 Then

            'set filter.This will also change the Filter that may be set by cell styles !!!
            'With new Params extension, some column content may not allow a filter
            Dim bAllowed As Boolean
            If _flex.Cols(col).DataType Is GetType(Boolean) Then
                If Not IsNothing(_flex.DataSource) Then
                    ' Read late-bound: the data source must expose columns(col).datatype, as a
                    ' DataTable does.
                    bAllowed = _flex.DataSource.columns(col).datatype = GetType(Boolean)
                Else
                    bAllowed = True
                End If
            Else
                bAllowed = False
            End If
            If bAllowed Then
                Dim boolFilter As New ConditionFilter
                boolFilter.Condition1.Operator = ConditionOperator.BeginsWith
                ' A leading "1", "t" or "T" means True. Anything else means False, so "yes"
                ' filters for False.
                If expr.Substring(0, 1) = "1" Or expr.Substring(0, 1).ToLower = "t" Then
                    boolFilter.Condition1.Parameter = "True"
                Else
                    boolFilter.Condition1.Parameter = "False"
                End If

                _flex.Cols(col).Filter = boolFilter
            Else
                _flex.Cols(col).Filter = Params.CreateFilter(expr)
            End If

        Else

            ' no expression, remove filter
            _flex.Cols(col).Filter = Nothing
        End If
    End Sub

End Class
