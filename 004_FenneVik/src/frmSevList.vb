' Shows one list of parameters in the grid _sevList_0. Its two fixed rows are the column header
' (row 0) and a filter row (row 1), and each data row carries an index into sParams as its row
' UserData. Load builds the grid, restores window position and column widths, and applies the
' access-dependent Value style; only then does it set bFormIsLoaded, so that the row-change,
' resize and filter handlers start reacting. Grid events hand editing, filtering, sorting,
' drawing, drag and drop and the context menu to the shared Params helpers and to global flags
' such as bMaskOn, bListFilterRow and bCommonListFilter. The form Tag (0 to 3) selects the
' caption, help topic, settings key and whether values may be edited, and several handlers reach
' across all four list forms in frmLvwListe to share column widths, font size, filter rows and
' drop state. A user close minimizes the form instead of closing it unless bProgramEnd is set.
Option Strict Off
Option Explicit On
Imports C1.Win
Imports C1.Win.C1FlexGrid
''' <summary>
''' The IFlexGridWithFilter members below mostly forward to Params with this form and a grid, and
''' fall back to _sevList_0 when no grid is passed.
''' </summary>
Friend Class frmSevList
    Inherits HwParameters.BasicForm
    Implements HwParameters.Parameters.IFlexGridWithFilter
    ''' <summary>
    ''' Used as names, not as numbers: with Option Strict Off each value becomes its digit string
    ''' when assigned to a menu or item Name, and IndexOfKey and Select Case compare those strings
    ''' again. BuildContextMenu names the editor menu eEditorMenu and its items by the other three
    ''' values, which is how SetLanguageText finds them to retitle.
    ''' </summary>
    Public Enum eContextMenuItems
        eEditorMenu = 0
        eFilterOn = 1
        eFilterOff = 2
        eClearFilter = 3
    End Enum
    ''' <summary>
    ''' Stays False until frmSevList_Load has finished; Resize, RowColChange, BeforeRowColChange and
    ''' AfterFilter skip their work while it is False, so events raised during setup are ignored.
    ''' </summary>
    Dim bFormIsLoaded As Boolean = False
    ''' <summary>
    ''' True only while LoadIniList applies the saved position and widths; ResizeForm returns
    ''' without work while it is set.
    ''' </summary>
    Dim bFormInit As Boolean
    ''' <summary>
    ''' Both are set by MakeContextMenuList on each right-click. bFullMenu adds Cut to the menu, and
    ''' bMaskOnly decides whether Delete and Paste act on the mask of a list form or on the
    ''' parametrizing form.
    ''' </summary>
    Dim bFullMenu As Boolean
    Dim bMaskOnly As Boolean
    ''' <summary>
    ''' Pointer position saved in BeforeMouseDown; MouseMove starts a drag once the right button has
    ''' moved more than 5 pixels vertically away from it.
    ''' </summary>
    Dim pMousePos As POINTAPI
    Dim CmbBox As New ComboBox
    ''' <summary>
    ''' Column of the previous completed sort, recorded by AfterSort and read by BeforeSort; 0
    ''' matches the initial sort in InitSevList.
    ''' </summary>
    Dim iSortCol As Integer = 0
    ''' <summary>
    ''' Set by DragDrop so that the StartEdit following a drop is cancelled; StartEdit clears it
    ''' again.
    ''' </summary>
    Dim bDropDataInList As Boolean
    Private oZebraColor As Nullable(Of Color)
    ''' <summary>
    ''' Setting a colour paints ZebraStyle with it, and Nothing leaves the style as it was. In both
    ''' cases the value is also stored as UserData of cell (0,0) and Params.SetZebraColor is called,
    ''' so the grid itself carries the current choice.
    ''' </summary>
    Public Property ZebraColor As Nullable(Of Color) Implements HwParameters.Parameters.IFlexGridWithFilter.ZebraColor
        Set(ByVal value As Nullable(Of Color))
            oZebraColor = value
            If value.HasValue Then _sevList_0.Styles("ZebraStyle").BackColor = oZebraColor
            _sevList_0.SetUserData(0, 0, value)
            Call Params.SetZebraColor(_sevList_0)

        End Set
        Get
            Return oZebraColor
        End Get
    End Property
    ''' <summary>
    ''' Fixed at 1: InitSevList creates exactly two fixed rows, and the second one is the filter
    ''' row.
    ''' </summary>
    Public ReadOnly Property FilterRowIndex As Integer Implements HwParameters.Parameters.IFlexGridWithFilter.FilterRowIndex
        Get
            Return 1
        End Get
    End Property
    Dim iListTopRow As Integer
    ''' <summary>
    ''' Top row to return to after a filter is removed (see sevList_AfterFilter). When
    ''' Params.VisibleRowCount reports no visible rows, the setter ignores the given value and
    ''' stores Rows.Fixed (2), so AfterFilter then scrolls back to the first data row.
    ''' </summary>
    Public Property ListTopRow As Integer Implements HwParameters.Parameters.IFlexGridWithFilter.ListTopRow
        Get
            Return iListTopRow
        End Get
        Set(ByVal value As Integer)
            Dim iVisibleRowCount As Integer = Params.VisibleRowCount(_sevList_0, True)
            If iVisibleRowCount > 0 Then
                iListTopRow = value
            Else
                iListTopRow = _sevList_0.Rows.Fixed
            End If
        End Set
    End Property
    ''' <summary>
    ''' Set by sevList_RowColChange to the grid row whose parameter was just sent to the input line.
    ''' </summary>
    Public Property ListCurrRow As Integer Implements HwParameters.Parameters.IFlexGridWithFilter.ListCurrRow
    ''' <summary>
    ''' Required by IFlexGridWithFilter; nothing in this form reads or writes it.
    ''' </summary>
    Public Property OCollFieldParametersInfoForView As System.Collections.Generic.Dictionary(Of Integer, HwParameters.Parameters.VisibleState) Implements HwParameters.Parameters.IFlexGridWithFilter.OCollFieldParametersInfoForView

    Private Sub frmSevList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The form Tag (set in New from wGlobalHandOver) is read by InitSevList and LoadIniList:
            ' ShowButtons, the settings section and the help topic depend on it.
            HelpProvider1.HelpNamespace = sHelpFile

            ' InitSevList runs first: it sets the two fixed rows, the ZebraStyle and
            ' SelectRowGridFocusOff styles and the hidden filter column that later steps and
            ' handlers use.
            InitSevList(_sevList_0)

            ' LoadIniList restores the window position and column widths while bFormInit blocks
            ' ResizeForm. The ResizeForm call that follows then fits the grid to the restored
            ' client size and applies captions and font through SetLanguageText.
            Call LoadIniList()
            Call ResizeForm()
            ' Reuses the access-change path of ConnectionStatusChange, which runs ListRowStyle to
            ' make the grid editable or read-only for this Tag and the current access level.
            Call Me.ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)
            _sevList_0.Visible = True
            AddHandler Me.Resize, AddressOf Me.frmSevList_Resize
            ' The empty area below the last row takes the grid background and loses its border, so
            ' it looks like part of the list.
            _sevList_0.Styles.EmptyArea.BackColor = _sevList_0.BackColor
            _sevList_0.Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            ' Set last, so that RowColChange, BeforeRowColChange, AfterFilter and Resize ignore
            ' everything raised while the grid was being built and filled.
            bFormIsLoaded = True
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Private Sub frmSevList_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Dim sHelpKey As String = "0"
            ' Only F1 sets the help keyword. Without bVersionInit one general topic serves every
            ' list, and a Tag outside 0 to 3 keeps the keyword "0". Every key, F1 included, is
            ' then passed on to GlobalKeyHandler.
            If eventArgs.KeyData = Keys.F1 Then
                If bVersionInit Then
                    Select Case Tag
                        Case 0
                            sHelpKey = "13021"
                        Case 1
                            sHelpKey = "13022"
                        Case 2
                            sHelpKey = "13023"
                        Case 3
                            sHelpKey = "13024"
                    End Select
                Else
                    sHelpKey = "13000"
                End If
                ' TopicId navigation makes the help provider treat the keyword as a topic id in
                ' sHelpFile, which Load set as the help namespace.
                HelpProvider1.SetHelpKeyword(Me, sHelpKey)
                HelpProvider1.SetHelpNavigator(Me, HelpNavigator.TopicId)
            End If
            GlobalKeyHandler(eventArgs, Me)

        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Private Sub InitSevList(ByRef sObj As C1FlexGrid)

        Try
            With sObj
                ' All settings are applied inside BeginUpdate/EndUpdate, so the grid repaints once
                ' at the end instead of after each property change.
                .BeginUpdate()

                ' ListBox mode selects whole rows and extends the selection with Ctrl and Shift;
                ' BeforeMouseDown and MouseUp then trim that selection.
                .SelectionMode = SelectionModeEnum.ListBox
                .AllowResizing = AllowResizingEnum.Columns
                .AllowDragging = AllowDraggingEnum.None
                .Styles("Normal").Border.Style = bBorderStyle
                .Styles("Normal").Border.Color = SystemColors.ControlDark
                ' ZebraStyle starts gray and is recoloured by the ZebraColor setter when
                ' bBackColorZebra is on. SelectRowGridFocusOff is the light gray that LostFocus
                ' puts on selected rows while the grid has no focus.
                .Styles.Add("ZebraStyle")
                .Styles("ZebraStyle").BackColor = Color.Gray
                .Styles.Add("SelectRowGridFocusOff")
                .Styles("SelectRowGridFocusOff").BackColor = Color.LightGray
                ' With OwnerDraw every cell paint raises OwnerDrawCell, which hands the drawing to
                ' Params.OwnerDrawInGrid.
                .DrawMode = DrawModeEnum.OwnerDraw
                If bBorderStyle <> 0 Then .Styles("Normal").Border.Direction = wGridLines
                ' Highlighting starts off and is switched on in GotFocus and off again in
                ' LostFocus.
                .HighLight = HighLightEnum.Never
                .FocusRect = FocusRectEnum.None
                .Styles.EmptyArea.BackColor = sObj.BackColor
                .ExtendLastCol = True
                .ScrollBars = System.Windows.Forms.ScrollBars.Both
                .ScrollOptions = ScrollFlags.ShowScrollTips
                .AutoSearch = AutoSearchEnum.None
                .AutoSearchDelay = 1

                .AllowSorting = AllowSortingEnum.Free

                ' The grid starts with only the header and the filter row; data rows are added
                ' later through Params.NewParamInList (see ParamInList). Because both rows are
                ' fixed, sorting and scrolling leave them in place.
                .Rows.Count = 2
                .Rows.Fixed = 2
                .Rows(0).Visible = bListColumnHeaders
                .Rows(FilterRowIndex).Visible = bListFilterRow
                .AllowFiltering = True
                .Rows(FilterRowIndex).StyleNew.BackColor = SystemColors.Info
                .Rows(FilterRowIndex).StyleNew.ForeColor = SystemColors.InfoText
                .Rows(FilterRowIndex).StyleNew.Border.Direction = BorderDirEnum.Both

                ' The sort glyph goes into the header row when that row is shown and is disabled
                ' (-1) when it is hidden.
                .Rows.GlyphRow = IIf(bListColumnHeaders, 0, -1)
                .KeyActionEnter = KeyActionEnum.None
                .DragMode = DragModeEnum.Manual
                .DropMode = DropModeEnum.Automatic
                .Sort(SortFlags.Ascending, 0)
                .ShowSortPosition = ShowSortPositionEnum.Text
                .Cols("Value").TextAlign = TextAlignEnum.RightCenter
                ' Only the list with Tag 1 shows cell buttons on the focused cell; ListRowStyle
                ' also makes that list read-only.
                If Tag = 1 Then .ShowButtons = ShowButtonsEnum.WithFocus

                .Styles.Fixed.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
                .Styles.Highlight.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
                .Cols(1).Style.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
                .Cols(2).Style.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
                .Cols(3).Style.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
                .Cols(4).Style.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
                ' One column is appended and hidden. Column 6 is the one whose ValueFilter
                ' FilterByParamNumber sets and FilterbySelectedRowsClear removes, so it filters
                ' rows without being seen.
                .Cols.Count += 1
                .Cols(6).Visible = False
                ' Every column, the hidden one included, offers condition filters.
                For Each Col As Column In .Cols
                    Col.AllowFiltering = AllowFiltering.ByCondition
                Next
                .Cols.MaxSize = 400
                .ContextMenuStrip = cmGrid
                .Rows.DefaultSize = -1
                ' With zebra colouring off, the alternate style gets the normal back colour, so
                ' alternate rows look like all the others.
                If bBackColorZebra Then
                    Me.ZebraColor = AS_module.ColorFromOle(lBackColorZebra)
                Else
                    .Styles.Alternate.BackColor = .BackColor
                End If
                .EndUpdate()
                .Refresh()
            End With
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A user close while the program is still running is turned into a minimize, and the form and
    ''' its grid stay alive. Any other close reason first discards edits that are still open in the
    ''' grid.
    ''' </summary>
    Sub frmSevList_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim UnloadMode As CloseReason = eventArgs.CloseReason
        Try
            If UnloadMode = CloseReason.UserClosing And bProgramEnd = False Then
                Dim myType As Type = GetType(System.Windows.Forms.Form)
                ' Form keeps the close reason in its non-public field closeReason; there is no
                ' public setter, so reflection is used to write None into it.
                Dim field As System.Reflection.FieldInfo = myType.GetField("closeReason", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Public)
                field.SetValue(Me, CloseReason.None)
                ' Diese anweisung verfälscht den closereason wert, deswegen wird er 4 zeilen darüber 
                ' zwischengespeichert, damit man ihn später wiederherstellen kann
                Me.WindowState = FormWindowState.Minimized
                ' With Cancel set, the form stays open in minimized state and keeps its list until
                ' the program ends.
                Me.BringToFront()
                eventArgs.Cancel = True
            Else
                ' Reached for closes by other reasons, or for any close once bProgramEnd is set.
                Params.CancelChangesByEditGrid(_sevList_0)
            End If

            ' Widths and window position are saved on both paths, even when the close was
            ' cancelled. The position key ListNet plus Tag matches the one LoadIniList reads.
            Call SaveIniList()
            IniSavePos(Me, "ListNet" & Trim(Tag))
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub

    Private Sub frmSevList_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Try
            ' Events arriving before Load has finished are ignored; Load calls ResizeForm itself
            ' once the widths are restored.
            If bFormIsLoaded = True Then
                Call ResizeForm()
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0,
                                      Optional ByVal bParamChangeApply As Boolean = False)
        Dim FlxgObj As C1FlexGrid = _sevList_0

        Try
            ' Access changes re-style the Value column through ListRowStyle; the other two
            ' branches handle value changes and connection changes.
            If eStatus = Kommunikation.eCommStatus.eParamAccessChange Then
                Call Me.ListRowStyle()
            End If
            ' A value written elsewhere (input line, other windows) is shown by the list that holds it.
            If eStatus = Kommunikation.eCommStatus.eParamsChanged And lParamChangeNumber > 0 Then
                ' GetParamIndexOfNumber maps the parameter number to its sParams index, and an
                ' index of 0 or less is skipped. frmLvwListe(wListNumber) is the list form the
                ' parameter belongs to, so only that form updates its row.
                Dim lIndex As Integer = GetParamIndexOfNumber(lParamChangeNumber)
                If lIndex > 0 AndAlso frmLvwListe(sParams(lIndex).wListNumber) Is Me Then Params.SetParamInList(lIndex)
            End If
            If eStatus = Kommunikation.eCommStatus.eChangeToOffline Or eStatus = Kommunikation.eCommStatus.eChangeToOnline Then
                ' An edit left open across a change of connection state is cancelled rather than
                ' written.
                Params.CancelChangesByEditGrid(FlxgObj)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' Re-applies texts and font from the globals sLanguage and sFont. ResizeForm calls it on every
    ''' size change, so each step below runs again on each resize.
    ''' </summary>
    Public Sub SetLanguageText() Implements HwParameters.Parameters.IFlexGridWithFilter.SetLanguageText
        Dim objFormControl As C1.Win.C1FlexGrid.C1FlexGrid = Nothing
        Dim iFontStyle As System.Drawing.FontStyle = FontStyle.Regular

        Try
            Call SetFormCaption()

            ' ControlCollection key lookup ignores case, so "_sevList_0" here and "_sevlist_0" in
            ' ResizeForm, ListRowStyle and LoadIniList find the same grid.
            objFormControl = Controls.Item("_sevList_" & CStr(0))
            With objFormControl
                .BeginUpdate()
                iFontStyle = AS_module.GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
                ' A new Font is built only when name, size, style or unit differ from sFont, so
                ' repeated calls leave an unchanged font in place. This also resets a size or
                ' style changed by Ctrl+wheel back to sFont at the next call.
                If .Font.Name <> sFont.sName OrElse .Font.Size <> sFont.wSize OrElse .Font.Style <> iFontStyle OrElse .Font.Unit <> GraphicsUnit.Point Then .Font = New System.Drawing.Font(sFont.sName, sFont.wSize, iFontStyle, GraphicsUnit.Point)
                .Cols("Number").Caption = sLanguage(548)
                .Cols("Name").Caption = sLanguage(549)
                .Cols("Value").Caption = sLanguage(550)
                .Cols("Unit").Caption = sLanguage(551)
                .Cols("Range").Caption = sLanguage(552)
                .Cols("Level").Caption = sLanguage(553)
                ' The filter-row editor gets its menu from BuildContextMenu only on the first
                ' filter edit, so before that there is nothing to retitle. The menu is recognised
                ' by its Name, which equals eEditorMenu.
                If Not .Editor Is Nothing AndAlso Not .Editor.ContextMenuStrip Is Nothing Then
                    With .Editor.ContextMenuStrip
                        Select Case .Name
                            Case eContextMenuItems.eEditorMenu
                                .Items.Item(.Items.IndexOfKey(eContextMenuItems.eClearFilter)).Text = sLanguage(2100)
                                .Items.Item(.Items.IndexOfKey(eContextMenuItems.eFilterOn)).Text = sLanguage(2099)
                                .Items.Item(.Items.IndexOfKey(eContextMenuItems.eFilterOff)).Text = sLanguage(2101)
                        End Select
                    End With
                End If
                .EndUpdate()

                ' RowsCountChange runs after EndUpdate with the same flags used in MouseDown and
                ' AfterSort.
                Params.RowsCountChange(objFormControl, True, False, True)
            End With
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Public Sub SetFormCaption()
        Dim sText As String = ""
        Try
            ' The list title is sLanguage(Tag + 3), so Tag 2 gives sLanguage(5).
            sText = sLanguage(Tag + 3)
            If bMaskOn Then sText = sText & " - " & sLanguage(84)
            ' The filter pattern is shown only when the parameter filter is on and either the mask
            ' is off or bMaskParamFilterOn allows it. Example: mask on, filter on and
            ' bMaskParamFilterOn False give just "title - mask text", without the bracketed
            ' pattern.
            If bParamFilterOn And (bMaskOn = False Or bMaskParamFilterOn) Then sText = sText & " - [" & sParamFilterPattern & "]"
            Me.Text = sText
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Public Sub ResizeForm()
        Dim objFormControl As C1FlexGrid = Nothing
        Try
            ' Skipped during LoadIniList and while minimized, so a form that was minimized instead
            ' of closed keeps the grid size it last had.
            If bFormInit = False And WindowState <> FormWindowState.Minimized Then
                objFormControl = Me.Controls.Item("_sevlist_" & CStr(0))
                objFormControl.Width = Me.ClientSize.Width
                objFormControl.Height = Me.ClientSize.Height

                SetLanguageText()
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Public Sub ParamInList(ByVal lIndex As Integer, Optional ByVal bsort As Boolean = True,
                           Optional ByVal bVisibleRow As Boolean = True)

        Try
            ' Adds or updates the row for sParams(lIndex) through Params.NewParamInList, with the
            ' third flag True and the fifth and sixth flags False; bsort and bVisibleRow are
            ' passed through.
            Params.NewParamInList(_sevList_0, lIndex, True, bsort, False, False, bVisibleRow)
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Public Sub FilterListRebuild(Optional ByVal bRefresh As Boolean = True)
        Dim sText As String = ""
        Dim sLastFilter As String = ""
        Dim sActualFilter As String = ""
        Try
            ' Builds the same caption as SetFormCaption. When bRefresh is True, all open forms are
            ' refreshed and this one is refitted; with bRefresh False only the caption changes.
            sText = sLanguage(Tag + 3)
            If bMaskOn Then sText = sText & " - " & sLanguage(84)
            If bParamFilterOn And (bMaskOn = False Or bMaskParamFilterOn) Then sText = sText & " - [" & sParamFilterPattern & "]"
            Me.Text = sText
            If bRefresh = True Then Call RefreshOpenForms()
            If bRefresh = True Then Call ResizeForm()
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Public Sub ListRowStyle()
        Dim objFormControl As C1FlexGrid = Nothing
        Dim Style As CellStyle

        objFormControl = Controls.Item("_sevlist_" & CStr(0))

        ' Column 2 keeps its own style if it has one; otherwise a style named Rows_Value0 is used
        ' for it.
        Style = IIf(objFormControl.Cols(2).Style IsNot Nothing, objFormControl.Cols(2).Style, objFormControl.Styles.Add("Rows_Value" & CStr(0)))
        ' List Tag 1, or missing full access, makes the whole grid read-only and paints column 2
        ' in lMeasParamColor; otherwise editing is allowed and the column uses the window text
        ' colour.
        If Tag = 1 Or bFullAccess = False Then
            objFormControl.AllowEditing = False
            Style.ForeColor = ColorFromOle(lMeasParamColor)
        Else
            objFormControl.AllowEditing = True
            Style.ForeColor = SystemColors.WindowText
        End If
        objFormControl.Cols(2).Style = Style


    End Sub
    Private Sub LoadIniList()
        Dim sINISection As String = ""
        Dim wNumberWidth, wNameWidth, wValueWidth, wUnitWidth, wRangeWidth, wLevelWidth As Short
        Dim objFormControl As C1FlexGrid = Nothing
        Try

            bFormInit = True
            sINISection = "ListNet"

            ' Position comes from the section ListNet plus Tag, so each of the four lists keeps
            ' its own window place.
            IniLoadPos(Me, sINISection & Trim(Tag))

            ' Widths come from ListNet for every Tag, and SaveIniList writes them only from the
            ' list with Tag 0, so all four lists open with the widths last saved by list 0. The
            ' defaults apply when nothing is stored; for example, the Name column starts at 155.
            wNumberWidth = GetRegistry(sINISection, "NumberColSizeNet", 54)
            wNameWidth = GetRegistry(sINISection, "NameColSizeNet", 155)
            wValueWidth = GetRegistry(sINISection, "ValueColSizeNet", 60)
            wUnitWidth = GetRegistry(sINISection, "UnitColSizeNet", 66)
            wRangeWidth = GetRegistry(sINISection, "RangeColSizeNet", 135)
            wLevelWidth = GetRegistry(sINISection, "LevelColSizeNet", 54)

            objFormControl = Me.Controls.Item("_sevlist_" & CStr(0))
            objFormControl.Cols("Number").Width = wNumberWidth
            objFormControl.Cols("Name").Width = wNameWidth
            objFormControl.Cols("Value").Width = wValueWidth
            objFormControl.Cols("Unit").Width = wUnitWidth
            objFormControl.Cols("Range").Width = wRangeWidth
            objFormControl.Cols("Level").Width = wLevelWidth

            bFormInit = False
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Private Sub SaveIniList()
        Dim sINISection As String = ""

        Try
            sINISection = "ListNet"
            ' Only list 0 stores widths. The other lists still follow width changes while running
            ' through the propagation in sevList_AfterResizeColumn.
            If Me.Tag = 0 Then
                SetRegistry(sINISection, "NumberColSizeNet", _sevList_0.Cols("Number").Width)
                SetRegistry(sINISection, "NameColSizeNet", _sevList_0.Cols("Name").Width)
                SetRegistry(sINISection, "ValueColSizeNet", _sevList_0.Cols("Value").Width)
                SetRegistry(sINISection, "UnitColSizeNet", _sevList_0.Cols("Unit").Width)
                SetRegistry(sINISection, "RangeColSizeNet", _sevList_0.Cols("Range").Width)
                SetRegistry(sINISection, "LevelColSizeNet", _sevList_0.Cols("Level").Width)
            End If
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Private Sub sevList_ComboDropDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles _sevList_0.ComboDropDown
        With CType(sender, C1FlexGrid)
            ' When a combo cell opens its list, the cell is left-aligned and Highlight trimming is
            ' switched off so entries show in full. BeforeRowColChange and LostFocus delete
            ' csCombo and bring back ellipsis trimming.
            If Not .GetCellStyle(e.Row, e.Col) Is Nothing AndAlso .GetCellStyle(e.Row, e.Col).Name = "csCombo" Then
                .GetCellStyle(e.Row, e.Col).TextAlign = TextAlignEnum.LeftCenter
                .Styles.Highlight.Trimming = System.Drawing.StringTrimming.None
            End If
        End With
    End Sub
    Private Sub sevList_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _sevList_0.MouseClick
        Dim iCol As Integer
        Dim iRow As Integer
        Dim rCellRect As Rectangle
        Dim iImg As System.Drawing.Image = Nothing
        With CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            iRow = .HitTest(e.X, e.Y).Row
            iCol = .HitTest(e.X, e.Y).Column
            Try
                If e.Button = Windows.Forms.MouseButtons.Left And .HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
                    ' A left click on a cell while the current column is 0 toggles the row's mask
                    ' state, as Ctrl+T does, if the cell has an image and the click lies within
                    ' the image width from the cell's left edge. Example: a cell at X 0 with a
                    ' 16-pixel image toggles on a click at x 12 but not at x 20.
                    If .Col = 0 Then
                        iImg = .GetCellImage(iRow, iCol)
                        If Not iImg Is Nothing Then
                            rCellRect = .GetCellRect(iRow, iCol)
                            If e.X <= (rCellRect.X + iImg.Width) Then
                                sevList_DoubleClick(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), New EventArgs)
                            End If
                        End If
                    End If
                End If
            Catch Ex As Exception
                MessageBox.Show(Ex.ToString)
            End Try
        End With
    End Sub
    Private Sub sevList_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles _sevList_0.StartEdit
        With CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            ' The grid's Tag, not the form's, is used as a row count: editing is refused past row
            ' Tag + Rows.Fixed - 1, so Tag 5 with 2 fixed rows allows rows up to 6. A pending drop
            ' flag also cancels the edit, so a drop does not leave an editor open, and the flag is
            ' cleared here.
            If e.Row > (CType(.Tag, Integer) + .Rows.Fixed - 1) Or bDropDataInList Then
                e.Cancel = True
                bDropDataInList = False
            Else
                If (CType(.Tag, Integer) > .Rows.Fixed - 1 And bListFilterRow) And e.Row = FilterRowIndex Then
                    ' The editor menu is built the first time editing starts in the filter row. It
                    ' is used only when the grid Tag is above Rows.Fixed - 1 and the filter row is
                    ' shown.
                    If .Editor.ContextMenuStrip Is Nothing Then .Editor.ContextMenuStrip = BuildContextMenu()
                    ' Removing the handler before adding it keeps exactly one Editor_LostFocus
                    ' subscription, although StartEdit runs for every edit.
                    RemoveHandler .Editor.LostFocus, AddressOf Editor_LostFocus
                    AddHandler .Editor.LostFocus, AddressOf Editor_LostFocus
                Else
                    ' Outside the filter row the editor gets an empty ContextMenu, so
                    ' right-clicking it shows no menu; only combo editors get the lost-focus
                    ' commit.
                    .Editor.ContextMenu = New ContextMenu
                    If Not .Editor Is Nothing And TypeOf (.Editor) Is ComboBox Then
                        RemoveHandler .Editor.LostFocus, AddressOf Editor_LostFocus
                        AddHandler .Editor.LostFocus, AddressOf Editor_LostFocus
                    End If
                End If


                ' HitTest without arguments uses the current pointer position, so
                ' Params.StartEditInGrid runs only when the pointer is over a data cell.
                If .HitTest().Type = HitTestTypeEnum.Cell And e.Row > (.Rows.Fixed - 1) Then
                    Call Params.StartEditInGrid(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), e)
                End If
            End If
        End With

    End Sub
    Private Sub Editor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Commits the open edit as soon as its editor loses focus, so clicking elsewhere writes
        ' the value through sevList_AfterEdit instead of leaving the editor open.
        _sevList_0.FinishEditing()
    End Sub
    Private Sub sevList_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles _sevList_0.KeyDownEdit
        With CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid)
            Dim objEditor As System.Windows.Forms.Control = CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid).Editor
            Dim iControlEdit As TextBox
            Dim KeyCode As Short = eventArgs.KeyCode
            ' The row's UserData is the sParams index; the key handling below applies only to
            ' parameters without value descriptions (lParValDescriptionIndex = 0).
            Dim iIndex As Integer = .Rows(eventArgs.Row).UserData
            Try
                If sParams(iIndex).lParValDescriptionIndex = 0 Then
                    iControlEdit = objEditor
                    ' Up and Down on a non-text parameter step the value: ParamValueStepChange
                    ' returns the new text, the whole text is selected so the next key replaces
                    ' it, and Handled keeps the key from reaching the grid.
                    If (KeyCode = System.Windows.Forms.Keys.Up Or KeyCode = System.Windows.Forms.Keys.Down) And sParams(iIndex).bText = False And
                        TypeOf objEditor Is TextBox Then

                        With sParams(iIndex)
                            objEditor.Text = ParamValueStepChange(.lNumber, New KeyEventArgs(eventArgs.KeyData), 0)
                        End With
                        iControlEdit.SelectAll()
                        eventArgs.Handled = True
                    Else
                        Select Case KeyCode
                            ' Right and Left move the caret one place away from the edge it sits
                            ' on. Right at the end steps back one, Right with all text selected
                            ' puts the caret before the last character, and Left at the start
                            ' steps forward one. A one-character text goes to the start on Right
                            ' and to the end on Left.
                            Case Keys.Right
                                If TypeOf objEditor Is TextBox Then
                                    If iControlEdit.TextLength = 1 Then
                                        iControlEdit.Select(0, 0)
                                    Else
                                        With iControlEdit
                                            If .SelectionStart < iControlEdit.TextLength Then
                                                If iControlEdit.SelectionLength = iControlEdit.TextLength Then _
                                                    iControlEdit.SelectionStart = iControlEdit.TextLength - 1
                                            Else
                                                .SelectionStart -= 1
                                            End If
                                        End With
                                    End If
                                End If
                            Case Keys.Left
                                If TypeOf objEditor Is TextBox Then
                                    If iControlEdit.TextLength = 1 Then
                                        iControlEdit.Select(iControlEdit.Text.Length, 0)
                                    Else
                                        With iControlEdit
                                            If .SelectionStart > 0 Then
                                            Else
                                                .SelectionStart += 1
                                            End If
                                        End With
                                    End If
                                End If

                            Case Else
                        End Select
                    End If
                End If
            Catch Ex As Exception
                MessageBox.Show(Ex.ToString)
            End Try
        End With
    End Sub
    Private Sub tmrDragDrop_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrDragDropListe.Tick
        Try
            ' Polls CheckDragDropWind while a drag from this list is running; MouseMove enables
            ' the timer, and QueryContinueDrag or DragDrop disables it.
            Call CheckDragDropWind()
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Private Sub sevList_AfterEdit(ByVal eventSender As System.Object, ByVal EventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles _sevList_0.AfterEdit
        Dim sCellText As String
        Dim s As String
        Dim flexGrid As C1FlexGrid = CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            With flexGrid
                ' Value edits go out through SetValue or SetTextValue, and the row is then listed
                ' again. Name and Unit edits, allowed only with bEditParNames, rename the
                ' parameter or change its unit.
                If .Cols(EventArgs.Col).Name = "Value" Then
                    With sParams(.Rows(EventArgs.Row).UserData)
                        If (.lParValDescriptionIndex <> 0) And Not (flexGrid.GetCellStyle(EventArgs.Row, EventArgs.Col) Is Nothing) AndAlso
                         (flexGrid.GetCellStyle(EventArgs.Row, EventArgs.Col).Name = "csCombo") Then
                            sCellText = flexGrid.GetData(EventArgs.Row, EventArgs.Col).ToString()
                            ' For combo cells with bBitParamsInClearText, the DataMap entry for
                            ' the cell text is looked up and the part after the cell text is used:
                            ' a cell text "AB" mapped to "AB 12" yields "12". Without a map entry,
                            ' or without clear text, the trimmed cell text itself is used.
                            If bBitParamsInClearText Then
                                'wenn true -> mit wertebeschreibung
                                If flexGrid.GetCellStyle(EventArgs.Row, EventArgs.Col).DataMap(sCellText) Is Nothing Then
                                    s = Trim(sCellText)
                                Else
                                    s = flexGrid.GetCellStyle(EventArgs.Row, EventArgs.Col).DataMap(sCellText).ToString()
                                    s = Trim(s.Substring(sCellText.Length))
                                End If
                            Else
                                s = Trim(sCellText)
                            End If
                            ' An empty combo choice writes nothing; SetParamInList only lists the
                            ' row again.
                            If sCellText <> "" Then
                                If .bHexValue Then
                                    ' The trailing & makes Val read the hex text as Long, so "1F"
                                    ' gives 31 and "FFFF" gives 65535, where "&HFFFF" without it
                                    ' would give -1.
                                    SetValue(.lNumber, Val("&H" & Trim(s) & "&"), 0)
                                Else
                                    SetValue(.lNumber, TextToDouble(s), 0)
                                End If
                            Else
                                Call Params.SetParamInList(flexGrid.Rows(EventArgs.Row).UserData, False)
                            End If
                        Else
                            ' Hex and text parameters are written as typed, and numbers only when
                            ' IsNumeric accepts the text, so non-numeric input writes nothing. An
                            ' emptied cell is written only for text parameters that are parameter
                            ' fields. In every case the row is then listed again.
                            If flexGrid(EventArgs.Row, EventArgs.Col) <> "" Then
                                If .bHexValue Then
                                    SetValue(.lNumber, Val("&H" & Trim(CStr(flexGrid(EventArgs.Row, EventArgs.Col))) & "&"), 0)
                                Else
                                    If .bText Then
                                        SetTextValue(.lNumber, CStr(flexGrid(EventArgs.Row, EventArgs.Col)), 0)
                                    Else
                                        If IsNumeric(flexGrid(EventArgs.Row, EventArgs.Col)) Then
                                            Call SetValue(.lNumber, TextToDouble(CStr(flexGrid(EventArgs.Row, EventArgs.Col))), 0)
                                        End If
                                    End If
                                End If
                            Else
                                If .bParamField = True And .bText = True Then
                                    SetTextValue(.lNumber, CStr(flexGrid(EventArgs.Row, EventArgs.Col)), 0)
                                End If
                            End If
                            Call Params.SetParamInList(flexGrid.Rows(EventArgs.Row).UserData, False)
                        End If
                    End With
                ElseIf bEditParNames = True Then
                    ' After a changed, non-empty name or unit, editing moves straight to the same
                    ' column of the next row, so a column can be renamed row by row. Nothing
                    ' follows on the last row or when the text is empty or unchanged.
                    If .Cols(EventArgs.Col).Name = "Name" Then
                        With sParams(.Rows(EventArgs.Row).UserData)
                            If flexGrid(EventArgs.Row, EventArgs.Col) <> "" And .sName <> flexGrid(EventArgs.Row, EventArgs.Col) Then
                                Params.UpdateParameterName(flexGrid(EventArgs.Row, EventArgs.Col), flexGrid.Rows(EventArgs.Row).UserData)
                                If EventArgs.Row < (flexGrid.Rows.Count - 1) Then
                                    flexGrid.StartEditing(EventArgs.Row + 1, EventArgs.Col)
                                End If
                            End If
                        End With
                    ElseIf .Cols(EventArgs.Col).Name = "Unit" Then
                        With sParams(.Rows(EventArgs.Row).UserData)
                            If flexGrid(EventArgs.Row, EventArgs.Col) <> "" And .sUnit <> flexGrid(EventArgs.Row, EventArgs.Col) Then
                                Params.UpdateParameterUnit(flexGrid(EventArgs.Row, EventArgs.Col), flexGrid.Rows(EventArgs.Row).UserData)
                                If EventArgs.Row < (flexGrid.Rows.Count - 1) Then
                                    flexGrid.StartEditing(EventArgs.Row + 1, EventArgs.Col)
                                End If
                            End If
                        End With
                    End If
                End If
            End With
            ' Global tri-state flag: LostFocus sets it to False unless it is Nothing, and KeyPress
            ' sets it to Nothing when typing is handed to the main input box.
            bFlxGrdOut = True
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Private Sub sevList_AfterResizeColumn(ByVal eventSender As System.Object, ByVal EventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles _sevList_0.AfterResizeColumn
        Dim iForm As Integer
        With CType(eventSender, C1FlexGrid)
            Try
                ' Copies the new width of the resized column to the same column of every grid on
                ' all four list forms, skipping this grid itself, and then refits this form.
                For iForm = 0 To 3
                    With frmLvwListe(iForm)
                        For Each ctl As C1FlexGrid In .Controls
                            If Not (iForm = CInt(Tag) And String.Equals(_sevList_0.Name, ctl.Name)) Then
                                ctl.Cols(EventArgs.Col).Width = _sevList_0.Cols(EventArgs.Col).Width
                            End If
                        Next ctl
                    End With
                Next iForm
                Call ResizeForm()
            Catch Ex As Exception
                MessageBox.Show(Ex.ToString)
            End Try
        End With
    End Sub

    Private Sub sevList_KeyDown(ByVal eventSender As System.Object, ByVal EventArgs As System.Windows.Forms.KeyEventArgs) Handles _sevList_0.KeyDown
        Dim iIndex As Short
        Dim KeyCode As System.Windows.Forms.Keys = EventArgs.KeyCode
        With CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid)
            Try
                iIndex = RightString(_sevList_0.Name, 1)
                ' Alt+F4 returns untouched so the form's closing logic runs. When the grid Tag,
                ' the row count used in StartEdit, is 0, every other key is swallowed.
                If KeyCode = Keys.F4 And EventArgs.Alt Then
                    Exit Sub
                ElseIf _sevList_0.Tag = 0 Then
                    EventArgs.Handled = True
                    Exit Sub
                End If
                ' Ctrl+T toggles the mask state of the current row, as a click on its icon does.
                If KeyCode = Keys.T And EventArgs.Control Then
                    sevList_DoubleClick(CType(eventSender, C1FlexGrid), New System.EventArgs)

                ElseIf KeyCode = Keys.A And EventArgs.Control And EventArgs.Shift Then
                    ' Selects from row 1, the filter row, and column 1 through the last row and
                    ' column.
                    Dim Rng As New C1.Win.C1FlexGrid.CellRange
                    Rng.r1 = 1
                    Rng.c1 = 1
                    Rng.r2 = _sevList_0.Rows.Count - 1
                    Rng.c2 = _sevList_0.Cols.Count - 1
                    _sevList_0.Select(Rng)
                ElseIf KeyCode = Keys.Down And EventArgs.Shift Then
                    With _sevList_0
                        ' Shift+Down is swallowed once the selection end reaches the last counted
                        ' row (Tag + Rows.Fixed - 1), so the selection cannot grow past it.
                        If .RowSel >= (_sevList_0.Tag + .Rows.Fixed - 1) Then
                            EventArgs.Handled = True
                        End If
                    End With
                ElseIf KeyCode = Keys.Delete And bMaskOn Then
                    ' Delete with the mask on: when the parametrizing window is active in tree
                    ' mode 1 with bParamList False and a child node is selected in
                    ' treeParametrizing(1), the rows are cut from that list. No selection or a
                    ' top-level node, like every other case, removes the rows from the mask.
                    If wParamTree = 1 And bParametrizingActive And bParamList = False Then
                        If gfrmParametrizing.treeParametrizing(1).SelectedNode Is Nothing Then
                            Me.RemoveFromMask()
                        ElseIf Not gfrmParametrizing.treeParametrizing(1).SelectedNode.Parent Is Nothing Then
                            gfrmParametrizing.CutList(True, _sevList_0)
                        Else
                            Me.RemoveFromMask()
                        End If
                    Else
                        Me.RemoveFromMask()
                    End If
                End If
            Catch Ex As Exception
                MessageBox.Show(Ex.ToString)
            End Try
        End With
    End Sub
    Private Sub sevList_RowColChange(ByVal eventSender As System.Object, ByVal EventArgs As System.EventArgs) _
                     Handles _sevList_0.RowColChange

        Dim flexGrid As C1FlexGrid = CType(eventSender, C1.Win.C1FlexGrid.C1FlexGrid)

        With flexGrid
            Try
                If bFormIsLoaded = True Then
                    ' Needs a data row with an index. If the grid has focus and that parameter is
                    ' not yet lSelectedNumber, it is sent to the input line and the row is kept as
                    ' ListCurrRow.
                    If .Rows.Count > .Rows.Fixed And .Row > 0 AndAlso Not .Rows(.Row).UserData Is Nothing Then
                        If lSelectedNumber <> sParams(.Rows(.Row).UserData).lNumber And (.Focused) Then
                            ListCurrRow = .Row
                            Params.SetParamInInputLine(sParams(.Rows(.Row).UserData).lNumber)
                        End If
                        With sParams(.Rows(.Row).UserData)

                            ' The Value column gets a combo only for parameters with value
                            ' descriptions on an editable, focused grid. Otherwise its DataMap is
                            ' dropped and right alignment is restored, so no combo from an earlier
                            ' row remains.
                            If (.lParValDescriptionIndex <> 0) And flexGrid.Col = flexGrid.Cols("Value").Index And flexGrid.AllowEditing And flexGrid.Focused Then
                                Call SetComboInList(flexGrid)
                            Else

                                flexGrid.Cols("Value").DataMap = Nothing
                                flexGrid.Cols("Value").TextAlign = TextAlignEnum.RightCenter
                            End If
                        End With
                    End If
                End If
            Catch Ex As Exception
                MessageBox.Show(Ex.ToString)
            End Try
        End With
    End Sub
    Private Sub _sevList_ShowScrollTip(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ToolTipEventArgs) Handles _sevList_0.ShowScrollTip
        With CType(sender, C1FlexGrid)
            ' Scroll tips follow the sort column: Number shows column 0 of the row and Name shows
            ' column 1. Other sort columns clear the tip text, and with no sort column the tip is
            ' cancelled.
            If .SortColumn Is Nothing Then
                e.Cancel = True
                Exit Sub
            End If
            If .SortColumn.Name = "Number" Then
                If .Item(e.Row, 0) Is Nothing Then
                Else
                    e.ToolTipText = .Item(e.Row, 0).ToString
                    e.Cancel = True
                End If
            ElseIf .SortColumn.Name = "Name" Then
                If .Item(e.Row, 1) Is Nothing Then
                Else
                    e.ToolTipText = .Item(e.Row, 1).ToString
                    e.Cancel = True
                End If
            Else
                e.ToolTipText = Nothing
            End If
        End With
    End Sub
    Private Sub _sevList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _sevList_0.KeyPress
        With CType(sender, C1FlexGrid)
            ' Grid Tag 0 swallows every character; Enter jumps to the Value column.
            If .Tag = 0 Then
                e.Handled = True
                Exit Sub
            ElseIf e.KeyChar = ChrW(13) Then
                .Col = .Cols("Value").Index
            Else
                ' GetKeyParValue gets the key code and the row's parameter number. A non-zero
                ' result sends the key to the main input box below. A zero result lets a letter A
                ' to Z start an incremental search in column 1 from the current row, and any
                ' non-letter switches auto-search off.
                Dim iValue As Integer = GetKeyParValue(Asc(CStr(e.KeyChar)), "", 0, 0, sParams(.Rows(.Row).UserData).lNumber)

                Dim iAsc As Integer = Asc(e.KeyChar.ToString.ToUpper)

                If iAsc >= Asc("A") AndAlso iAsc <= Asc("Z") Then
                    If iValue = 0 Then
                        .Col = 1
                        .AutoSearch = AutoSearchEnum.FromCursor
                        .AutoSearchDelay = 1
                        .Update()
                    End If

                Else
                    .AutoSearch = AutoSearchEnum.None
                End If
                ' The typed character becomes the whole text of txtParaValue with the caret after
                ' it, bFlxGrdOut becomes Nothing, and the key is consumed so the grid does not see
                ' it.
                If iValue <> 0 And gfrmMain.txtParaValue.Enabled = True Then
                    With gfrmMain.txtParaValue
                        .Focus()
                        .Text = Chr(Asc(CStr(e.KeyChar)))
                        .Select(.Text.Length, 1)
                        bFlxGrdOut = Nothing
                        e.Handled = True
                    End With
                End If

            End If


        End With
    End Sub
    Private Sub _sevList_BeforeDoubleClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles _sevList_0.BeforeDoubleClick
        With CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            Dim iRow As Integer = .Row
            Dim iCol As Integer = .Col
            ' A double-click in a non-header cell of the editable Value column starts editing
            ' unless the parameter is a bit parameter. A combo cell opens its list at once.
            If .HitTest(e.X, e.Y).Type <> HitTestTypeEnum.ColumnHeader Then

                If iCol = .Cols("Value").Index Then
                    If .AllowEditing Then
                        If sParams(.Rows(.Row).UserData).bBit = False Then .StartEditing()
                        If Not .GetCellStyle(iRow, iCol) Is Nothing AndAlso .GetCellStyle(iRow, iCol).Name = "csCombo" Then
                            CType(.Editor, ComboBox).DroppedDown = True
                        End If
                    End If
                End If
            End If
        End With
    End Sub
    Private Sub sevList_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles _sevList_0.BeforeRowColChange
        With CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            ' Any pending combo style is dropped before the move, restoring ellipsis trimming.
            If .Styles("csCombo") IsNot Nothing Then
                .Styles.Remove("csCombo")
                .Styles.Highlight.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
            End If
            If bFormIsLoaded = True Then
                ' After load, a move onto a row between Rows.Fixed and Rows.Count - 1 that has no
                ' UserData is refused, so the current row always maps to a parameter.
                If e.NewRange.r1 >= .Rows.Fixed And e.NewRange.r1 < .Rows.Count Then
                    If .Rows(e.NewRange.r1).UserData Is Nothing Then
                        e.Cancel = True
                    End If
                End If
            End If
        End With
    End Sub
    Private Sub sevList_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _sevList_0.GotFocus
        Dim flexGrid As C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        With flexGrid
            ' Focus brings highlighting back and syncs the input line with the current row, as
            ' RowColChange does. A combo is set up here only if the current Value cell has no
            ' style yet.
            .HighLight = HighLightEnum.Always
            If .Rows.Count > .Rows.Fixed And .Row > 0 AndAlso Not .Rows(.Row).UserData Is Nothing Then
                If lSelectedNumber <> sParams(.Rows(.Row).UserData).lNumber And .Focused Then
                    Params.SetParamInInputLine(sParams(.Rows(.Row).UserData).lNumber)
                End If
                With sParams(.Rows(.Row).UserData)
                    If (.lParValDescriptionIndex <> 0) And flexGrid.Col = flexGrid.Cols("Value").Index Then
                        If flexGrid.GetCellStyle(flexGrid.Row, flexGrid.Col) Is Nothing Then
                            Call SetComboInList(flexGrid)
                        End If
                    End If
                End With
            End If
        End With
    End Sub
    Private Sub sevList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _sevList_0.LostFocus
        Dim row As C1.Win.C1FlexGrid.Row
        With CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            ' Without focus the highlight is off, so each selected row after rows 0 and 1 gets the
            ' SelectRowGridFocusOff style and stays visible. The combo style is removed as in
            ' BeforeRowColChange.
            .HighLight = HighLightEnum.Never
            For Each row In .Rows.Selected
                If row.Index > 1 Then
                    row.Style = .Styles("SelectRowGridFocusOff")
                End If
            Next
            If .Styles("csCombo") IsNot Nothing Then
                .Styles.Remove("csCombo")
                .Styles.Highlight.Trimming = System.Drawing.StringTrimming.EllipsisCharacter
            End If

            ' bFlxGrdOut stays Nothing when KeyPress handed input to the main form; otherwise
            ' leaving the grid sets it to False.
            If bFlxGrdOut IsNot Nothing Then bFlxGrdOut = False
        End With
    End Sub
    Private Sub _sevList_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles _sevList_0.BeforeSort
        ' Sorting by a new column first sorts descending by the previously sorted column, so rows
        ' are in that order when the grid applies the new sort. RowsCountNotEmpty(True) is called
        ' here and RowsCountChange after the sort.
        If iSortCol <> e.Col Then CType(sender, C1FlexGrid).Sort(SortFlags.Descending, iSortCol)
        Call Params.RowsCountNotEmpty(sender, True)
    End Sub
    Private Sub _sevList_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles _sevList_0.AfterSort
        Call Params.RowsCountChange(sender, True, False, True)
        ' Remembered for the next BeforeSort.
        iSortCol = e.Col
    End Sub
    Public Sub MakeContextMenuList(ByRef sObj As C1.Win.C1FlexGrid.C1FlexGrid, ByVal iVisibledRowsCount As Integer) Implements HwParameters.Parameters.IFlexGridWithFilter.MakeContextMenuList
        Dim iGridsCount As Integer
        iGridsCount = iVisibledRowsCount
        ' Rebuilds the grid menu before it is shown: all entries start hidden and disabled with
        ' fresh texts, then the mode is chosen. The full menu with Cut appears when the
        ' parametrizing window is active, applies to this list and a child node is selected. The
        ' mask-only menu appears in mask mode or when no tree node is selected. The plain Copy and
        ' Select all menu appears when the mask is off and rows are visible.
        bFullMenu = False
        bMaskOnly = False
        MenuItemCut.Enabled = False
        MenuItemCopy.Enabled = False
        MenuItemPaste.Enabled = False
        MenuItemSelectAll.Enabled = False
        MenuItemDel.Enabled = False

        MenuItemCut.Visible = False
        MenuItemCopy.Visible = False
        MenuItemPaste.Visible = False
        MenuItemSelectAll.Visible = False
        ToolStripSeparator1.Visible = False
        ToolStripSeparator2.Visible = False
        MenuItemDel.Visible = False
        Params.RowsCountNotEmpty(sObj, False)
        MenuItemCut.Text = sLanguage(859)
        MenuItemCopy.Text = sLanguage(860)
        MenuItemPaste.Text = sLanguage(858)
        MenuItemDel.Text = sLanguage(847)
        MenuItemSelectAll.Text = sLanguage(861)
        ' With no visible rows and nothing copied in sListBuffer, all entries stay hidden and
        ' cmGrid is not made visible.
        If iGridsCount = 0 And sListBuffer = "" Then
            Exit Sub
        End If
        If bParametrizingActive And ((bParamList = False And bMaskOn) Or sObj.FindForm Is gfrmParametrizing) Then
            If gfrmParametrizing.treeParametrizing(1).SelectedNode Is Nothing Then
                bMaskOnly = True
            Else
                If Not gfrmParametrizing.treeParametrizing(1).SelectedNode.Parent Is Nothing Then
                    bFullMenu = True
                Else
                    If bMaskOn Then
                        bMaskOnly = True
                    End If
                End If
            End If
        Else
            If bMaskOn Then
                bMaskOnly = True
            Else
                If iGridsCount = 0 Then
                    Exit Sub
                End If
            End If
        End If
        If bFullMenu Then MenuItemCut.Visible = True
        If bFullMenu Or bMaskOnly Then
            MenuItemCopy.Visible = True
            MenuItemPaste.Visible = True
            MenuItemSelectAll.Visible = True
            MenuItemDel.Visible = True
            MenuItemPaste.Enabled = False
            ToolStripSeparator1.Visible = True
            ToolStripSeparator2.Visible = True
            ' Example: mask on, parametrizing inactive, 5 visible rows with 2 selected and
            ' sListBuffer empty give Copy, Paste (disabled), Select all and Delete (enabled); Cut
            ' stays hidden although it is enabled.
            If sObj.Rows.Selected.Count > 0 Then
                MenuItemCut.Enabled = True
                MenuItemDel.Enabled = True
                ToolStripSeparator2.Visible = True
            End If
            If sListBuffer <> "" Then
                MenuItemPaste.Enabled = True
            End If
        Else
            MenuItemCopy.Visible = True
            MenuItemCopy.Enabled = True
            ToolStripSeparator1.Visible = True
            MenuItemSelectAll.Visible = True
            MenuItemSelectAll.Enabled = True
        End If
        ' With visible rows, Select all is offered in every mode.
        If iGridsCount > 0 Then
            MenuItemSelectAll.Visible = True
            MenuItemSelectAll.Enabled = True
        End If
        ' Copy is always shown but is enabled only when the first selected row has an index above
        ' 0.
        If sObj.Rows.Selected.Count > 0 AndAlso sObj.Rows.Selected(0).Index > 0 Then
            MenuItemCopy.Visible = True
            MenuItemCopy.Enabled = True
        Else
            MenuItemCopy.Visible = True
            MenuItemCopy.Enabled = False
        End If
        ' Setting Visible here is what shows the menu; MouseUp hides it first, and cmGrid_Closed
        ' hides it again.
        cmGrid.Visible = True
    End Sub
    Private Sub sevList_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles _sevList_0.BeforeMouseDown
        Dim bCtrlShift As Boolean
        Dim iRow As Integer
        Dim iCol As Integer
        With CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            iRow = .HitTest(e.X, e.Y).Row
            iCol = .HitTest(e.X, e.Y).Column
            ' bCtrlShift reflects only the Ctrl key.
            If ((Control.ModifierKeys And Keys.Control) > 0) Then
                bCtrlShift = True
            Else
                bCtrlShift = False
            End If
            ' A plain left click on a cell drops every other selected row, unless column 0 of the
            ' clicked row is empty, and Params.SetZebraColor is applied again.
            If .HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell And Not bCtrlShift And e.Button = Windows.Forms.MouseButtons.Left And .Rows.Selected.Count >= 1 Then
                For Each x As C1.Win.C1FlexGrid.Row In .Rows.Selected
                    If x.Index <> iRow And Not .Item(iRow, 0) Is Nothing Then x.Selected = False
                Next
                Call Params.SetZebraColor(_sevList_0)
            End If
            ' A Ctrl-click on an empty cell is cancelled so blank rows are not added to the
            ' selection. A click on a filter icon is cancelled so the built-in column filter
            ' editor does not open.
            If .HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell And bCtrlShift Then ' hinzufügen oder entfernen
                If String.IsNullOrEmpty(.Item(iRow, iCol)) Then
                    e.Cancel = True
                End If
            ElseIf .HitTest(e.X, e.Y).Type = HitTestTypeEnum.FilterIcon Then
                e.Cancel = True
            Else
                If .HitTest(e.X, e.Y).Type = HitTestTypeEnum.ColumnHeader Then Exit Sub
                ' Other non-header clicks open an update block that MouseDown closes with
                ' EndUpdate, and they store the position MouseMove uses for drag detection.
                .BeginUpdate()
                pMousePos.X = e.X
                pMousePos.Y = e.Y
                Call Params.RowsCountNotEmpty(sender, True)
            End If
        End With
    End Sub
    Private Sub sevList_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _sevList_0.MouseUp
        Dim iRow, iCol, iGridsCount As Integer
        Dim oRow As Row

        With CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            iRow = .HitTest(e.X, e.Y).Row
            iCol = .HitTest(e.X, e.Y).Column
            ' A right click focuses the grid first. On a cell, it makes the clicked row current
            ' when that row is not selected and the cell is not empty, then builds the menu for
            ' the visible rows.
            If Not .Focused And e.Button = Windows.Forms.MouseButtons.Right Then .Focus()
            cmGrid.Visible = False
            Call Params.RowsCountNotEmpty(sender, False)
            If e.Button = Windows.Forms.MouseButtons.Right And .HitTest(e.X, e.Y).Type = HitTestTypeEnum.Cell Then
                oRow = .Rows.Item(iRow)
                If Not oRow.Selected And Not .Item(iRow, iCol) Is Nothing Then
                    .Row = iRow
                End If
                iGridsCount = Params.NumberOfVisibleRows(sender)
                Call Me.MakeContextMenuList(CType(sender, C1FlexGrid), iGridsCount)
            End If
            ToolTip1.SetToolTip(CType(sender, Control), "")
            ToolTip1.Hide(CType(sender, IWin32Window))
            ' Extended selections are clamped to the last counted row: with grid Tag 10 and 2
            ' fixed rows, RowSel stops at 11.
            If .RowSel > (.Tag + .Rows.Fixed - 1) And CType(.Tag, Integer) > 0 Then .RowSel = .Tag + .Rows.Fixed - 1

        End With

    End Sub
    Private Sub cmGrid_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs) Handles cmGrid.Closed
        cmGrid.Visible = False
    End Sub
    Private Sub MenuItemSelectAll_Click(sender As Object, e As EventArgs) Handles MenuItemSelectAll.Click
        Dim flexGrid As C1.Win.C1FlexGrid.C1FlexGrid
        ' The menu's source control is used when known, else the active control; either is treated
        ' as a grid.
        flexGrid = CType(IIf(cmGrid.SourceControl Is Nothing, Me.ActiveControl, cmGrid.SourceControl), C1.Win.C1FlexGrid.C1FlexGrid)
        SelectAllList(flexGrid)
        Call Params.SetZebraColor(flexGrid)
    End Sub
    Private Sub MenuItemCopy_Click(sender As Object, e As EventArgs) Handles MenuItemCopy.Click
        Dim flexGrid As C1FlexGrid
        flexGrid = CType(IIf(cmGrid.SourceControl Is Nothing, Me.ActiveControl, cmGrid.SourceControl), C1.Win.C1FlexGrid.C1FlexGrid)
        CopyList(flexGrid, True)
    End Sub
    Private Sub MenuItemDel_Click(sender As Object, e As EventArgs) Handles MenuItemDel.Click
        Dim flexGrid As C1FlexGrid
        flexGrid = CType(IIf(cmGrid.SourceControl Is Nothing, Me.ActiveControl, cmGrid.SourceControl), C1.Win.C1FlexGrid.C1FlexGrid)
        ' Mask-only mode removes the rows from the mask of the list form named by the grid form's
        ' Tag; otherwise they are cut from the parametrizing list.
        If bMaskOnly Then
            frmLvwListe(Convert.ToInt32(flexGrid.FindForm().Tag)).RemoveFromMask()
        Else
            gfrmParametrizing.CutList(True, flexGrid)
        End If
    End Sub
    Private Sub MenuItemPaste_Click(sender As Object, e As EventArgs) Handles MenuItemPaste.Click
        ' sListBuffer holds rows copied by Copy or by a drag, and is pasted into the mask or the
        ' parametrizing list by the same mode flag.
        If bMaskOnly Then
            AddListInMask(sListBuffer)
        Else
            gfrmParametrizing.AddList(sListBuffer)
        End If
    End Sub
    Private Sub sevList_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _sevList_0.MouseMove
        Dim flexGrid As C1FlexGrid
        Dim LookFlexGrid As C1FlexGrid
        With CType(sender, C1FlexGrid)
            flexGrid = CType(sender, C1FlexGrid)
            LookFlexGrid = CType(sender, C1FlexGrid)
            If e.Button = Windows.Forms.MouseButtons.Right And .RowSel > 0 Then
                ' A right-button drag starts once the pointer has moved more than 5 pixels
                ' vertically from the BeforeMouseDown position. The selected rows are copied into
                ' sListBuffer, the polling timer starts, and DoDragDrop blocks until the drop. The
                ' current row of the parametrizing grid, or of this grid if that form does not
                ' exist, is saved before the drag and restored after it.
                If Math.Abs(pMousePos.Y - e.Y) > 5 Then

                    Call CopyList(flexGrid, False)
                    tmrDragDropListe.Enabled = True
                    If Not gfrmParametrizing Is Nothing Then LookFlexGrid = gfrmParametrizing._sevList_0
                    Dim iRow As Integer = LookFlexGrid.Row
                    flexGrid.DoDragDrop(sListBuffer, DragDropEffects.Copy)
                    System.Windows.Forms.Application.DoEvents()
                    LookFlexGrid.Row = iRow
                End If
            Else
                ' Without a right drag, the pointer shows the cell tooltip.
                Call ShowToolTipForCell(ToolTip1, flexGrid, e)
            End If
        End With
    End Sub
    Private Sub sevList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _sevList_0.DragDrop
        ' File drops go to FileDrop. Any drop sets bDropDataInList so the StartEdit that follows
        ' is refused, and stops the polling timer.
        If Not e.Data.GetData(DataFormats.FileDrop) Is Nothing Then
            Call FileDrop(e)
        End If
        bDropDataInList = True
        Try
            tmrDragDropListe.Enabled = False
        Catch Ex As Exception
            MessageBox.Show(Ex.ToString)
        End Try
    End Sub
    Private Sub sevList_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles _sevList_0.QueryContinueDrag
        Dim iFrmCount As Integer
        If e.Action = DragAction.Cancel Then tmrDragDropListe.Enabled = False
        ' On drop, every row selection on all four lists is cleared.
        If e.Action = DragAction.Drop Then
            tmrDragDropListe.Enabled = False
            For iFrmCount = 0 To 3
                For Each Row As C1.Win.C1FlexGrid.Row In frmLvwListe(iFrmCount)._sevList_0.Rows.Selected
                    Row.Selected = False
                Next Row
            Next iFrmCount
        End If

    End Sub
    Private Sub sevList_KeyPressEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles _sevList_0.KeyPressEdit
        With CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            ' Only Value-column keys go to Params.KeyPressEditInGrid, with the filter-row flag
            ' passed along.
            If e.Col = .Cols("Value").Index Then Call Params.KeyPressEditInGrid(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), e, 0, bListFilterRow)
        End With
    End Sub

    Private Sub _sevList_0_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _sevList_0.MouseDown
        Dim flexGrid As C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        With flexGrid
            Dim iRow As Integer = .HitTest(e.X, e.Y).Row
            Dim iCol As Integer = .HitTest(e.X, e.Y).Column
            ' Closes the update block opened in BeforeMouseDown and recounts the rows.
            .EndUpdate()
            Params.RowsCountChange(flexGrid, True, False, True)
            ' A click into the shown filter row selects the cell and opens its editor at once.
            If iRow = FilterRowIndex And bListFilterRow = True Then
                .Select(iRow, iCol)
                .StartEditing()
            End If

            If iRow >= 0 AndAlso Not .Rows(iRow).UserData Is Nothing Then
                With sParams(.Rows(iRow).UserData)

                    ' Value cells of parameters with value descriptions get a combo on click
                    ' unless the cell already has the csCombo style; the grid must be editable and
                    ' focused.
                    If (.lParValDescriptionIndex <> 0) And iCol = flexGrid.Cols("Value").Index And flexGrid.AllowEditing And flexGrid.Focused Then
                        If flexGrid.GetCellStyle(iRow, iCol) Is Nothing OrElse flexGrid.GetCellStyle(iRow, iCol).Name <> "csCombo" Then
                            SetComboInList(flexGrid)
                        End If
                    End If
                End With
            End If

        End With

    End Sub
    Private Sub _sevList_0_MouseLeaveCell(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles _sevList_0.MouseLeaveCell
        ' Tooltips are removed on each cell exit, so MouseMove sets a fresh one for the next cell.
        ToolTip1.RemoveAll()
    End Sub

    Private Sub sevList_AfterFilter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _sevList_0.AfterFilter
        Dim bFilterText As Boolean

        With CType(sender, C1FlexGrid)
            If bFormIsLoaded = True Then

                ' Parsed as (.Editor Is Nothing) = False, so this branch runs when an editor
                ' exists or the common filter is on. Filter text counts as active if the editor is
                ' a non-empty text box or the filter row is not empty. In the other branch only
                ' bParamFilterOn decides visibility, and bFilterText stays False.
                If .Editor Is Nothing = False Or bCommonListFilter Then
                    bFilterText = (TypeOf (.Editor) Is TextBox AndAlso CType(.Editor, TextBox).Text.Length > 0) Or Not _
                              (IsFilterRowCompletelyEmpty(sender, .Col))
                    CheckVisibilityListRows(CType(sender, C1FlexGrid), bFilterText)
                Else
                    CheckVisibilityListRows(CType(sender, C1FlexGrid), bParamFilterOn)
                End If
                Call Params.RowsCountChange(sender, False, True, True)
                ' With no filter left, the list scrolls back to ListTopRow if that row exists and
                ' is visible.
                If bParamFilterOn = False And bFilterText = False Then
                    If ListTopRow < .Rows.Count AndAlso .Rows(ListTopRow).Visible Then
                        .TopRow = ListTopRow
                    End If
                End If
            End If
        End With
    End Sub
#Disable Warning
    Private Sub sevList_KeyUpEdit(sender As Object, e As KeyEditEventArgs) Handles _sevList_0.KeyUpEdit
        With CType(sender, C1FlexGrid)
            ' Each key release in the shown filter row is fed to Params.KeyPressEditInGrid as a
            ' key press, with the key code as the character, so filter input is handled while
            ' typing and not only on Enter.
            If e.Row = FilterRowIndex And bListFilterRow = True Then
                Call Params.KeyPressEditInGrid(CType(sender, C1.Win.C1FlexGrid.C1FlexGrid), New KeyPressEditEventArgs(e.Row, e.Col, Chr(e.KeyCode)), 0, bListFilterRow)
            End If

        End With
    End Sub

    Public Sub FilterByParamNumber(oParamNumbers As Object(), Optional oGrid As C1FlexGrid = Nothing) Implements HwParameters.Parameters.IFlexGridWithFilter.FilterByParamNumber
        If oGrid Is Nothing Then oGrid = _sevList_0
        With oGrid

            ' Rows are filtered on hidden column 6 by the given parameter numbers. Nothing removes
            ' that filter and then recomputes row visibility and zebra colours, which is not done
            ' here when a new filter is set.
            Dim filter As New C1.Win.C1FlexGrid.ValueFilter()
            If oParamNumbers Is Nothing Then
                .Cols(6).Filter = Nothing
            Else
                filter.ShowValues = oParamNumbers
                .Cols(6).Filter = filter
            End If
            If oParamNumbers Is Nothing Then
                CheckVisibilityListRows(oGrid)
                Call Params.SetZebraColor(oGrid)
            End If
        End With

    End Sub
    Public Sub FilterbySelectedRowsClear(Optional oGrid As C1FlexGrid = Nothing) Implements HwParameters.Parameters.IFlexGridWithFilter.FilterbySelectedRowsClear
        Dim lFilter As C1.Win.C1FlexGrid.ValueFilter
        If oGrid Is Nothing Then oGrid = _sevList_0
        With oGrid
            lFilter = CType(.Cols(6).Filter, C1.Win.C1FlexGrid.ValueFilter)
            ' Only a value filter present on column 6 is removed; with none set, nothing is
            ' recomputed.
            If Not lFilter Is Nothing Then
                .Cols(6).Filter = Nothing
                CheckVisibilityListRows(oGrid)
                Call Params.SetZebraColor(oGrid)
            End If
        End With
    End Sub

    Private Sub CheckVisibilityListRows(Optional oGrid As C1FlexGrid = Nothing, Optional bFilterActive As Boolean = False) Implements HwParameters.Parameters.IFlexGridWithFilter.CheckVisibilityListRows
        If oGrid Is Nothing Then oGrid = _sevList_0
        ' The visibility work is done by Params, with this form passed as the IFlexGridWithFilter
        ' source.
        Params.CheckVisibilityListRows(Me, oGrid, bFilterActive)
    End Sub

    Public Function IsFilterRowCompletelyEmpty(ByRef sObj As C1FlexGrid, iCol As Integer) As Boolean Implements HwParameters.Parameters.IFlexGridWithFilter.IsFilterRowCompletelyEmpty
        ' iCol is ignored; -1 is passed on every time, the same value BuildContextMenu uses.
        Return Params.IsFilterRowCompletelyEmpty(Me, sObj, -1)
    End Function
    Public Sub SetCommonFilter(sTextForSearch As String, Optional oGrid As C1FlexGrid = Nothing) Implements HwParameters.Parameters.IFlexGridWithFilter.SetCommonFilter
        If oGrid Is Nothing Then oGrid = _sevList_0
        If Not sTextForSearch Is Nothing Then
            ' The text becomes a condition filter on column 1 built by Params.CreateFilter.
            ' Nothing clears that filter and recomputes the visibility of _sevList_0 and the zebra
            ' colours of oGrid.
            oGrid.Cols(1).Filter = Params.CreateFilter(sTextForSearch)
        Else
            oGrid.Cols(1).Filter = Nothing
            CheckVisibilityListRows()
            Call Params.SetZebraColor(oGrid)
        End If
    End Sub
#Enable Warning
    Private Sub _sevList_0_OwnerDrawCell(sender As Object, e As OwnerDrawCellEventArgs) Handles _sevList_0.OwnerDrawCell
        ' Needed because InitSevList sets DrawMode to OwnerDraw; all painting logic lives in
        ' Params.
        Params.OwnerDrawInGrid(Me, CType(sender, C1FlexGrid), e)
    End Sub
    Private Function BuildContextMenu() As ContextMenuStrip
        Dim ObjMenuItem As ToolStripMenuItem
        Dim oContextMenu As New ContextMenuStrip
        ' The Name "0" identifies this menu in SetLanguageText, and its items are found by
        ' IndexOfKey on their enum names.
        oContextMenu.Name = eContextMenuItems.eEditorMenu
        Dim oGrid As C1FlexGrid = _sevList_0
        ObjMenuItem = New ToolStripMenuItem
        ObjMenuItem.Text = sLanguage(2100)
        ObjMenuItem.Image = My.Resources.cleanup.ToBitmap
        ObjMenuItem.Name = eContextMenuItems.eClearFilter
        AddHandler ObjMenuItem.Click, Sub()
                                          ' With the common filter on, the filter rows of all four
                                          ' lists are cleared; otherwise only this one is. Editing
                                          ' then reopens in this grid's filter row at its current
                                          ' column.
                                          Dim oGrids As C1FlexGrid() = frmLvwListe.Select(Function(x) x._sevList_0).ToArray()
                                          If Not bCommonListFilter Then oGrids = {Me._sevList_0}
                                          For Each oFilterGrid As C1FlexGrid In oGrids
                                              Params.ClearFilterRow(oFilterGrid)
                                          Next
                                          oGrid.StartEditing(FilterRowIndex, oGrid.Col)
                                      End Sub
        oContextMenu.Items.Add(ObjMenuItem)
        oContextMenu.Items.Add("-")

        ObjMenuItem = New ToolStripMenuItem
        ObjMenuItem.Text = sLanguage(2099)
        ObjMenuItem.Image = My.ResourcesIcons16.MainMenuIcons16.CommonFilterOn.ToBitmap
        ObjMenuItem.Name = eContextMenuItems.eFilterOn
        AddHandler ObjMenuItem.Click, Sub()
                                          ' Switching on sets the common flag and the main menu
                                          ' check, then passes Enter for the filter row to
                                          ' KeyPressEditInGrid, so the current filter text goes
                                          ' through the same path as a typed Enter.
                                          If Not bCommonListFilter Then
                                              bCommonListFilter = True
                                              gfrmMain.MenuItemCommonFilterOnOff.Checked = True
                                              Call Params.KeyPressEditInGrid(Me._sevList_0, New C1.Win.C1FlexGrid.KeyPressEditEventArgs(FilterRowIndex, oGrid.Col, ChrW(13)), 0, bListFilterRow)
                                          End If
                                      End Sub
        oContextMenu.Items.Add(ObjMenuItem)
        ObjMenuItem = New ToolStripMenuItem
        ObjMenuItem.Text = sLanguage(2101)
        ObjMenuItem.Name = eContextMenuItems.eFilterOff
        ObjMenuItem.Image = My.ResourcesIcons16.MainMenuIcons16.CommonFilterOff.ToBitmap
        AddHandler ObjMenuItem.Click, Sub()
                                          ' Switching off only resets the flag and the menu check;
                                          ' filters already applied stay in place.
                                          bCommonListFilter = False
                                          gfrmMain.MenuItemCommonFilterOnOff.Checked = False
                                      End Sub
        oContextMenu.Items.Add(ObjMenuItem)
        oContextMenu.AutoSize = True
        AddHandler oContextMenu.Opened, Sub()
                                            With oContextMenu
                                                ' On each opening, Clear filter is enabled only when
                                                ' the filter row has text, and On and Off are
                                                ' enabled opposite to the main menu check, so only
                                                ' the applicable switch can be chosen.
                                                .Items.Item(.Items.IndexOfKey(eContextMenuItems.eClearFilter)).Enabled = Not IsFilterRowCompletelyEmpty(Me._sevList_0, -1)
                                                If gfrmMain.MenuItemCommonFilterOnOff.Checked Then
                                                    .Items.Item(.Items.IndexOfKey(eContextMenuItems.eFilterOn)).Enabled = False
                                                    .Items.Item(.Items.IndexOfKey(eContextMenuItems.eFilterOff)).Enabled = True
                                                Else
                                                    .Items.Item(.Items.IndexOfKey(eContextMenuItems.eFilterOn)).Enabled = True
                                                    .Items.Item(.Items.IndexOfKey(eContextMenuItems.eFilterOff)).Enabled = False
                                                End If
                                            End With
                                        End Sub
        Return oContextMenu
    End Function

    Private Sub _sevList_0_MouseWheel(sender As Object, e As MouseEventArgs) Handles _sevList_0.MouseWheel
        ' Ctrl plus wheel changes the font by one point on all four lists at once, sharing one
        ' Font object. Shrinking stops before size 0, so size 1 no longer shrinks. The new Font
        ' has regular style, and the next SetLanguageText, run on any resize, resets size and
        ' style to sFont.
        If My.Computer.Keyboard.CtrlKeyDown Then
            Dim iCnt As Integer
            Dim oFont As System.Drawing.Font
            If e.Delta > 0 Then
                oFont = New Font(_sevList_0.Font.FontFamily, _sevList_0.Font.Size + 1)
            ElseIf _sevList_0.Font.Size - 1 > 0 Then
                oFont = New Font(_sevList_0.Font.FontFamily, _sevList_0.Font.Size - 1)
            Else
                Exit Sub
            End If
            For iCnt = 0 To 3
                frmLvwListe(iCnt)._sevList_0.Font = oFont
            Next
        End If
    End Sub

    ''' <summary>
    ''' Double-click (also Ctrl+T and a click on the row's mask icon): takes the row's parameter into
    ''' the mask or out of it, then redraws the row and the mask menu state.
    ''' </summary>
    Private Sub sevList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        ' Header and filter rows, and rows without an index, are ignored.
        If oGrid.Row < oGrid.Rows.Fixed OrElse oGrid.Rows(oGrid.Row).UserData Is Nothing Then Exit Sub
        Dim lIndex As Integer = CInt(oGrid.Rows(oGrid.Row).UserData)
        ' Index 0 and indexes past the end of sParams are ignored.
        If lIndex <= 0 OrElse lIndex > UBound(sParams) Then Exit Sub
        sParams(lIndex).bParamInMask = Not sParams(lIndex).bParamInMask
        ' After the flag flips, SetParamInList lists the row again and SetMenuOnOffline updates
        ' the main menu state.
        Params.SetParamInList(lIndex, False)
        gfrmMain.SetMenuOnOffline()
    End Sub

End Class
