' Shows one grid row per GMCU II channel and lets the user pick each channel's function from a
' combo in the Funktion column. On load, the form builds the grid, restores column widths and
' position, sets captions and calls InitModules. While online, a timer calls UpdateValues. A
' double-click on a Funktion cell builds that channel's combo list into map. AfterEdit then uses
' map to turn the chosen text back into a config number, writes it and sets bChannelChanged. If
' that flag is set while online, closing the form offers to save the parameters and reset the
' unit.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmGMCU_II_Config
    Public Structure ModuleStruct
        ''' <summary>
        ''' Channel number relative to the module.
        ''' </summary>
        Dim wIoRelativeChannelNo As Integer
        Dim bMainChannel As Boolean
        ''' <summary>
        ''' When set, the Funktion combo takes its choices from GetChannelBConfig instead of
        ''' lConfigs.
        ''' </summary>
        Dim bSecondChannel As Boolean
        Dim bChannelOk As Boolean
        ''' <summary>
        ''' Config numbers offered in the Funktion combo for this channel; each is shown through
        ''' GetDescription.
        ''' </summary>
        Dim lConfigs As Integer()
        Dim lMeasParamNumber As Integer
    End Structure
    ''' <summary>
    ''' Measured value of channel n (row) for each function column of lGMCU_II_ChannelTypes; 0: none.
    ''' </summary>
    Private lMeasOParamNo(,) As Integer = {{3501, 3501, 0, 0, 0, 0}, {3511, 3511, 0, 0, 0, 0}, {3521, 3521, 0, 0, 0, 0}, {3531, 3531, 0, 0, 0, 0}, {3541, 3541, 0, 0, 0, 0},
                                           {0, 3660, 3402, 3402, 0, 0}, {0, 3661, 0, 0, 0, 0}, {0, 3662, 0, 0, 0, 0}, {0, 0, 0, 0, 3681, 2851}, {0, 0, 0, 0, 0, 2852}}
    ''' <summary>
    ''' Ten semicolon-separated pin labels.
    ''' </summary>
    Private Const kPinAssign = "X7-C/D;X10-C;X10-F;X10-G/H;X7-K;X8-I;X8-J;X7-H/I;X7-G;X7-E/F"
    ''' <summary>
    ''' Indexed by the channel number stored in each grid row's UserData.
    ''' </summary>
    Private sFunction(10) As ModuleStruct
    Private bComboUpdate As Boolean
    Private bChannelChanged As Boolean
    Public Enum eColsName
        Index = 0
        Type = 1
        Pin = 2
        Value = 3
        Funktion = 4
    End Enum
    ''' <summary>
    ''' Rebuilt on every Funktion double-click; maps a description (Key) to its config number
    ''' (Value) so AfterEdit can find the number for the chosen text.
    ''' </summary>
    Private map As MultiColumnDictionary
    ''' <summary>
    ''' Last data row that CheckAllPorts checks; row 0 is the fixed header.
    ''' </summary>
    Private lUsedRows As Integer

    Public Sub New()
        InitializeComponent()
        ' AfterEdit has no Handles clause, so it is wired here; without this line a combo choice
        ' would never be written.
        AddHandler flxConfigGrid.AfterEdit, AddressOf flxConfigGrid_AfterEdit
    End Sub

    Sub SetLanguageText()

        Dim myStyle As System.Drawing.FontStyle = 0
        Call MainModule.SetFormFont(Me, "")
        With flxConfigGrid
            ' BeginUpdate/EndUpdate wrap the font change so the grid repaints once.
            .BeginUpdate()
            myStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
            .Font = New Font(sFont.sName, sFont.wSize, myStyle, GraphicsUnit.Point, sFont.cCharset)
            .EndUpdate()
        End With
        Text = Replace(sLanguage(2064), "&", "")
        cmdClose.Text = sLanguage(168)
        flxConfigGrid.Cols(eColsName.Index).Caption = sLanguage(254)
        flxConfigGrid.Cols(eColsName.Type).Caption = sLanguage(1427)
        flxConfigGrid.Cols(eColsName.Pin).Caption = sLanguage(1528)
        flxConfigGrid.Cols(eColsName.Value).Caption = sLanguage(550)
        flxConfigGrid.Cols(eColsName.Funktion).Caption = sLanguage(309)
        ' InitModules runs after the captions are set; the explicit resize that follows then pads
        ' the grid to the window height.
        Call InitModules()
        Call flxConfigGrid_Resize(flxConfigGrid, Nothing)

    End Sub

    Private Sub InitGrid()
        With flxConfigGrid
            .ExtendLastCol = True
            .Cols.Fixed = 1
            .Rows.Fixed = 1
            .Rows.Count = 1

            ' Gives five columns, one for each eColsName value; the column names are also the
            ' registry keys used for the widths.
            .Cols.Count = eColsName.Funktion + 1
            .Cols(eColsName.Index).Name = eColsName.Index.ToString
            .Cols(eColsName.Type).Name = eColsName.Type.ToString
            .Cols(eColsName.Pin).Name = eColsName.Pin.ToString
            .Cols(eColsName.Value).Name = eColsName.Value.ToString
            .Cols(eColsName.Funktion).Name = eColsName.Funktion.ToString

            .Cols(eColsName.Index).TextAlign = TextAlignEnum.CenterCenter
            .Cols(eColsName.Type).TextAlign = TextAlignEnum.LeftCenter
            .Cols(eColsName.Pin).TextAlign = TextAlignEnum.CenterCenter
            .Cols(eColsName.Value).TextAlign = TextAlignEnum.CenterCenter
            .Cols(eColsName.Funktion).TextAlign = TextAlignEnum.LeftCenter

            For Each Column As Column In .Cols
                With Column
                    ' Only the Funktion column gets a white background, which marks it as the one
                    ' the user changes.
                    If .Index = eColsName.Funktion Then
                        .Style.BackColor = Color.White
                    Else
                        .Style.BackColor = flxConfigGrid.Styles.Fixed.BackColor
                    End If
                    .AllowEditing = False
                End With
            Next

            .AllowSorting = AllowSortingEnum.None
            .AllowDragging = AllowDraggingEnum.None
            .ShowSortPosition = ShowSortPositionEnum.None
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle

            .Styles.EmptyArea.BackColor = SystemColors.Control
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Styles.Normal.Border.Style = BorderStyleEnum.Flat
            .Styles.Normal.Border.Color = Color.LightGray
            .Styles.Fixed.Border.Color = Color.LightGray
            .EditOptions = .EditOptions And Not CType(32, C1.Win.C1FlexGrid.EditFlags)
            .KeyActionEnter = KeyActionEnum.None
            ' Whole-row selection; the focus cell takes the highlight colour, so the row looks
            ' uniform.
            .SelectionMode = SelectionModeEnum.Row
            .Styles.Focus.BackColor = .Styles.Highlight.BackColor
            .FocusRect = FocusRectEnum.None

            .ShowButtons = ShowButtonsEnum.WithFocus
        End With
    End Sub

    Private Sub CheckAllPorts()
        Dim i As Integer

        With flxConfigGrid
            For i = 1 To lUsedRows
                CheckPort(i)
            Next i
        End With

    End Sub

    Private Sub LoadIni()
        Dim i As Integer
        Dim sDlgName As String = "GMCU_II_Config"

        With flxConfigGrid
            For i = 0 To .Cols.Count - 1
                ' Widths are read under "<column name>Net"; Choose supplies a default for each
                ' column index, e.g. column 0 gets 30 and Funktion (4) gets 100.
                .Cols(i).Width = GetRegistry(sDlgName, .Cols(i).Name & "Net", Choose(i + 1, 30, 60, 60, 70, 100))
            Next i
        End With

    End Sub

    Private Sub SaveIni()
        Dim i As Integer
        Dim sDlgName As String = "GMCU_II_Config"

        Files.IniSavePos(Me, sDlgName)

        With flxConfigGrid
            For i = 0 To .Cols.Count - 1
                ' WidthDisplay is stored so LoadIni restores the widths the user saw.
                SetRegistry(sDlgName, .Cols(i).Name & "Net", .Cols(i).WidthDisplay)
            Next i
        End With
    End Sub

    Private Function GetDescription(ByVal wIndex As Integer, ByVal wChannelNo As Integer) As String
        ' Indexes beyond the list of type names give "unknown type" instead of an error.
        If wIndex < sGMCU_II_ChannelTypes.Count Then
            Return sGMCU_II_ChannelTypes(wIndex)
        End If
        Return "unknown type"
    End Function

    Private Sub cmClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    Private Sub frmGMCU_II_Config_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Dim iAns As Integer

        Files.IniSavePos(Me, "GMCU_II_Config")

        SaveIni()

        If bOnline And bChannelChanged Then
            ' The form is hidden before the question box is shown.
            Me.Hide()
            iAns = NORROLIXMsgBox(sLanguage(1358) & vbNewLine & Replace(sLanguage(1368), "xxx", "FenneVik"), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, Text, -1)
            If iAns = vbYes Then
                ' The flag is cleared before Close so a second pass through this handler does not
                ' ask again.
                bChannelChanged = False
                Me.Close()
                SaveParameter(False)
                ResetControlUnit(True, "", "")
            End If
        End If

        ' Cleared last; Resize and BeforeRowColChange test this flag.
        bGMCU_II_ConfigActive = False

    End Sub


    Private Sub frmGMCU_II_Config_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Call GlobalKeyHandler(e, Me)
    End Sub

    Private Sub frmGMCU_II_Config_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Tag = kGMCU_II_Config
        MinimumSize = New Size(250, 270)

        bChannelChanged = False
        InitGrid()

        LoadIni()

        ' With no saved position, a default size is used and the form is placed over the main
        ' window. For example, a main width of 1200 puts Left at (1200-400)/2 = 400, and
        ' vertically it sits a third of the way down.
        If Not Files.IniLoadPos(Me, "GMCU_II_Config") Then
            Width = 400
            Height = 346

            Left = CInt((gfrmMain.Width - Width) / 2)
            Top = CInt((gfrmMain.Height - Height) / 3)
        End If


        Me.ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)

        Me.SetLanguageText()
        ' Set only after setup, so Resize and the row-change guard stay idle while the form is
        ' being built.
        bGMCU_II_ConfigActive = True
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub tmrUpdate_Tick(sender As Object, e As EventArgs) Handles tmrUpdate.Tick
        If bOnline Then
            Call UpdateValues()
        End If
    End Sub

    Private Sub flxConfigGrid_BeforeDoubleClick(sender As Object, e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles flxConfigGrid.BeforeDoubleClick
        Dim lRow As Integer = flxConfigGrid.HitTest(e.X, e.Y).Row
        Dim lCol As Integer = flxConfigGrid.HitTest(e.X, e.Y).Column

        Dim dt As New DataTable
        Dim sCol() As String
        Dim st As CellStyle
        Dim sTxt As String = ""
        Dim i As Integer, j As Integer, lConfigs() As Integer, wChannelNo As Integer
        Const COL_FUNKTION = 4

        ' Only the Funktion column (4) below the header can open the combo.
        If lCol < 4 Or lRow = 0 Then
            e.Cancel = True
            Exit Sub
        End If

        st = If(flxConfigGrid.GetCellStyle(lRow, 4) IsNot Nothing, flxConfigGrid.GetCellStyle(lRow, 4), Nothing)

        ' An italic cell style blocks the combo unless its text is red.
        If st IsNot Nothing AndAlso (st.Font.Italic And st.ForeColor <> Color.Red) Then
            e.Cancel = True
            Exit Sub
        End If

        ' Blocks the empty filler rows that Resize adds, since they have no Index text.
        If lRow > 0 AndAlso String.IsNullOrEmpty(flxConfigGrid(lRow, eColsName.Index)) Then
            e.Cancel = True
            Exit Sub
        End If

        If lCol = COL_FUNKTION Then
            ' The row's UserData carries the channel number used to index sFunction.
            wChannelNo = flxConfigGrid.Rows(lRow).UserData
            ' Each row without a style gets its own named style ("new_4" plus the row), so each
            ' row's DataMap stays separate.
            st = IIf(flxConfigGrid.GetCellStyle(lRow, 4) IsNot Nothing, flxConfigGrid.GetCellStyle(lRow, 4), flxConfigGrid.Styles.Add("new_" & "4" & lRow.ToString, flxConfigGrid.Styles.Normal))
            If map IsNot Nothing Then map.Clear()
            dt.Columns.Add("Key", GetType(String))
            dt.Columns.Add("Value", GetType(String))
            If sFunction(wChannelNo).bSecondChannel Then
                lConfigs = GetChannelBConfig(wChannelNo)
            Else
                lConfigs = sFunction(wChannelNo).lConfigs
            End If
            ' For each config number, adds the row "description|number" to the table. For example,
            ' lConfigs {0, 2} gives Key/Value rows (desc0, 0) and (desc2, 2).
            For j = 0 To UBound(lConfigs)
                sTxt = GetDescription(lConfigs(j), wChannelNo) & "|" & lConfigs(j)
                dt.Rows.Add(sTxt.Split("|"c))
            Next
            sCol = New String() {"Key", "Value"}
            map = New MultiColumnDictionary(dt, "Key", New String() {"Value"}, 1)
            ' The cell's DataMap maps Key to Key, so the combo lists descriptions and the cell
            ' stores the description text; map holds the matching numbers.
            st.DataMap = New MultiColumnDictionary(dt, "Key", New String() {"Key"}, 0)
            st.BackColor = flxConfigGrid.Styles.Normal.BackColor
            st.ForeColor = flxConfigGrid.Styles.Normal.ForeColor
            st.Font = flxConfigGrid.Styles.Normal.Font
            st.Trimming = StringTrimming.None
            '
            flxConfigGrid.SetCellStyle(lRow, 4, st)
            ' Starts the editor at once and drops the list open, so one double-click shows the
            ' choices.
            flxConfigGrid.StartEditing()
            If CType(flxConfigGrid.Editor, ComboBox) IsNot Nothing Then
                CType(flxConfigGrid.Editor, ComboBox).DroppedDown = True
            End If
        End If
    End Sub


    Private Sub flxConfigGrid_BeforeRowColChange(sender As Object, e As RangeEventArgs) Handles flxConfigGrid.BeforeRowColChange
        Dim r As Integer = e.NewRange.r1
        ' Keeps the selection off the filler rows, but only once the form is active.
        If r > 0 AndAlso String.IsNullOrEmpty(flxConfigGrid(r, eColsName.Index)) And bGMCU_II_ConfigActive Then
            e.Cancel = True
        End If

    End Sub


    Private Sub flxConfigGrid_Resize(sender As Object, e As EventArgs) Handles flxConfigGrid.Resize
        Dim flx As C1FlexGrid = CType(sender, C1FlexGrid)

        If Not bGMCU_II_ConfigActive Then
            Exit Sub
        End If
        Params.RowsCountWithoutRowsEmpty(flx, 0)

        With flx
            ' Counts how many rows fit above any horizontal scrollbar. For example, a client
            ' height of 200 with a row height of 20 fits 10 rows, so 10 or fewer rows are padded
            ' to 200/20+1 = 11 and only the horizontal scrollbar is kept; more rows need both
            ' scrollbars.
            If .Rows.Count <= Int((.ClientSize.Height - IIf(.ScrollBarsVisible = ScrollBars.Horizontal, SystemInformation.HorizontalScrollBarHeight, 0)) / .Rows.DefaultSize) Then
                .Rows.Count = Int(.ClientSize.Height / .Rows.DefaultSize) + 1
                .ScrollBars = ScrollBars.Horizontal
            Else
                .ScrollBars = ScrollBars.Both
            End If
        End With
    End Sub


    ''' <summary>
    ''' A function chosen in the Function combo is marked as a channel change (closing then offers to
    ''' save and restart the unit) and the ports are checked again.
    ''' </summary>
    Private Sub flxConfigGrid_AfterEdit(sender As Object, e As RowColEventArgs)
        If e.Col <> eColsName.Funktion Or e.Row < flxConfigGrid.Rows.Fixed Then Exit Sub
        Dim sText As String = CStr(flxConfigGrid(e.Row, e.Col))
        ' Text missing from map, such as text that was not picked from the combo, writes nothing,
        ' but the ports are still checked.
        If map Is Nothing OrElse String.IsNullOrEmpty(sText) Then Exit Sub
        If map.Contains(sText) Then
            ' The chosen description's config number goes to the parameter at kGMCU_II_ConfigBase
            ' plus the row's channel number, e.g. channel 3 choosing number 2 writes 2 to base+3.
            SetValue(kGMCU_II_ConfigBase + CInt(flxConfigGrid.Rows(e.Row).UserData), CDbl(map(sText)), Me.Handle.ToInt32)
            bChannelChanged = True
        End If
        CheckAllPorts()
    End Sub

End Class
