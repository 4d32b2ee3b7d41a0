' Lists IO channels in a grid and lets the user choose a function for each from a combo in the
' Function column. Load builds the grid, restores column widths and window position, then
' SetLanguageText creates the cell styles, sets the captions and calls InitModules. Per-row state
' sits in sFunction, indexed by each row's UserData. A double-click fills the combo from that
' row's configuration list, AfterEdit writes the chosen number with SetValue and marks the change,
' and closing then offers to save the parameters and reset the control unit. While online, the
' timer refreshes one row's measurement per tick.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmDC11_II_Config

    ''' <summary>
    ''' Column indexes of flxGrd; InitGrid creates exactly these six columns, and Cols.Fixed = 4
    ''' freezes Port through Value.
    ''' </summary>
    Enum eColsName

        Port
        Pin
        Terminal
        Value
        Info
        [Function]

    End Enum

    ''' <summary>
    ''' Per-row state, reached through sFunction(row UserData); the double-click handler reads
    ''' bSecondChannel to choose where the combo entries come from.
    ''' </summary>
    Private Structure ModuleStruct

        Dim wIoRelativeChannelNo As Short
        Dim bMainChannel As Boolean
        Dim bSecondChannel As Boolean
        Dim bChannelOk As Boolean
        Dim lConfigs() As Integer

    End Structure

    Const sSection As String = "DC11_II_Config"

    ''' <summary>
    ''' Seven semicolon-separated entries, one for each of the lDC11_II_Max_IoChannels channels.
    ''' </summary>
    Const kTerminalAssign As String = "X1-1;X4-2;X4-3;X4-4;X1-5/X1-4;X9-5;X1-2"

    ''' <summary>
    ''' Seven rows by four columns; GetFunctionalChannelDescription indexes it as (channel, function
    ''' number), where function number is the value read from lDC11_II_ChannelTypes.
    ''' </summary>
    Dim lFunctionalChannelNo(,) As Integer = {{1, 1, 0, 0}, _
                                              {0, 2, 0, 0}, _
                                              {0, 3, 0, 0}, _
                                              {0, 4, 0, 0}, _
                                              {0, 0, 0, 1}, _
                                              {0, 0, 0, 2}, _
                                              {0, 0, 1, 0}}

    ''' <summary>
    ''' Same 7 by 4 layout as lFunctionalChannelNo, with its nonzero entries in the same cells.
    ''' </summary>
    Dim lMeasOParamNo(,) As Integer = {{3511, 3511, 0, 0}, _
                                       {0, 3660, 0, 0}, _
                                       {0, 3661, 0, 0}, _
                                       {0, 3662, 0, 0}, _
                                       {0, 0, 0, 2851}, _
                                       {0, 0, 0, 2852}, _
                                       {0, 0, 3681, 0}}

    ''' <summary>
    ''' Upper bound 7 gives eight elements, indexes 0 to 7.
    ''' </summary>
    Dim sFunction(7) As ModuleStruct

    Dim lDC11_II_Max_IoChannels As Integer
    Dim bComboUpdate As Boolean
    Dim bChannelChanged As Boolean
    ''' <summary>
    ''' Maps a combo description back to its configuration number; rebuilt on every double-click and
    ''' read by AfterEdit.
    ''' </summary>
    Dim mComboMap As C1.Win.C1FlexGrid.MultiColumnDictionary
    Dim lUsedRows As Integer

    Dim cStyleNormal As CellStyle
    Dim cStyleItalic As CellStyle
    Dim cStyleRed As CellStyle
    Dim cStyleCombo As CellStyle

    Public Sub New()

        InitializeComponent()

        ' flxGrd_AfterEdit has no Handles clause, so without this line a choice made in the combo
        ' would never be written.
        AddHandler flxGrd.AfterEdit, AddressOf flxGrd_AfterEdit

    End Sub

    Private Sub frmDC11_II_Config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Me.Tag = kDC11_II_Config
        Me.MinimumSize = New Size(250, 270)
        bChannelChanged = False

        ' Matches the seven rows of the channel tables and the seven entries of kTerminalAssign.
        lDC11_II_Max_IoChannels = 7

        ' InitGrid must run before LoadIni, because LoadIni walks the six columns that InitGrid
        ' creates.
        Call InitGrid()

        Call LoadIni()

        Call Files.IniLoadPos(Me, sSection)

        Call ConnectionStatusChange(eCommStatus.eParamAccessChange, 0, False)

        Call SetLanguageText()

        ' Set only after SetLanguageText, and flxGrd_Resize does nothing until this flag is set.
        bDC11_II_ConfigActive = True

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Call Me.Close()

    End Sub

    Private Sub flxGrd_BeforeDoubleClick(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles flxGrd.BeforeDoubleClick

        Dim mRow, mCol As Integer
        Dim dtChanel As New DataTable
        Dim sChannelDescription As String = ""
        Dim sCellStyle As CellStyle
        Dim lRowNo, lChannel As Integer
        Dim lConfigs() As Integer

        mRow = flxGrd.HitTest(e.X, e.Y).Row
        mCol = flxGrd.HitTest(e.X, e.Y).Column

        ' Function is the last column, so only a double-click on a Function cell below the header
        ' row gets past this check.
        If mCol < eColsName.Function Or mRow = 0 Then
            e.Cancel = True
            Exit Sub
        End If

        sCellStyle = If(flxGrd.GetCellStyle(mRow, eColsName.Function) IsNot Nothing, flxGrd.GetCellStyle(mRow, eColsName.Function), Nothing)

        If sCellStyle IsNot Nothing Then
            ' Italic Function cells are locked, but an italic cell that is also red can still be
            ' opened.
            If sCellStyle.Font.Italic And sCellStyle.ForeColor <> Color.Red Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        If mRow > 0 Then
            ' The padding rows that flxGrd_Resize adds have an empty Port cell, so they never open
            ' a combo.
            If String.IsNullOrEmpty(CStr(flxGrd.Item(mRow, eColsName.Port))) Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        If mCol = eColsName.Function Then

            lRowNo = CInt(flxGrd.Rows(mRow).UserData)

            ' For a second channel the entries come from GetChannelBConfig; otherwise they come
            ' from the list stored for the row.
            If sFunction(lRowNo).bSecondChannel Then
                lConfigs = GetChannelBConfig(lRowNo)

            Else
                lConfigs = sFunction(lRowNo).lConfigs
            End If

            dtChanel.Columns.Add("Key", GetType(String))
            dtChanel.Columns.Add("Value", GetType(String))

            For lChannel = 0 To UBound(lConfigs)
                ' Each entry becomes "description|number", and Split turns it into the Key and
                ' Value fields. For configs {0, 5} with three channel types, the rows are (type 0
                ' text, "0") and ("unknown type", "5").
                sChannelDescription = GetDescription(lConfigs(lChannel), lRowNo) & "|" & CStr(lConfigs(lChannel))
                dtChanel.Rows.Add(sChannelDescription.Split("|"c))
            Next lChannel

            If Not mComboMap Is Nothing Then
                mComboMap.Clear()
            End If

            ' mComboMap looks up by Key and returns the Value column, so AfterEdit can turn the
            ' chosen description back into its number.
            mComboMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(dtChanel, "Key", New String() {"Value"}, 1)
            ' This map shows and stores only the description. cStyleCombo is one shared style, so
            ' the new DataMap applies to every cell that already carries it.
            cStyleCombo.DataMap = New MultiColumnDictionary(dtChanel, "Key", New String() {"Key"}, 0)
            flxGrd.SetCellStyle(mRow, eColsName.Function, cStyleCombo)
            Call flxGrd.StartEditing()

            If Not CType(flxGrd.Editor, ComboBox) Is Nothing Then
                CType(flxGrd.Editor, ComboBox).DroppedDown = True
            End If

        End If

    End Sub

    Private Sub frmDC11_II_Config_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Call SaveIni()

        ' Prompts only when online and after AfterEdit has stored at least one value; the form is
        ' hidden first, so it is gone while the message box is shown.
        If bOnline And bChannelChanged = True Then

            Me.Hide()

            If NORROLIXMsgBox(sLanguage(1358) & vbCrLf & Replace(sLanguage(1368), "xxx", "FenneVik"), vbYesNo + vbExclamation, Me.Text, -1) = vbYes Then

                Me.Hide()

                Call SaveParameter(False)
                Call ResetControlUnit(True, "", "")

            End If

        End If

        bDC11_II_ConfigActive = False

    End Sub


    Private Sub LoadIni()

        Dim i As Integer

        For i = 0 To flxGrd.Cols.Count - 1
            ' Widths are read under "<column name>Net", and Choose gives index 0 to 5 the defaults
            ' 60, 60, 82, 70, 60 and 120. Any stored or default width below 60 is raised to 60.
            flxGrd.Cols(i).Width = CInt(GetRegistry(sSection, flxGrd.Cols(i).Name & "Net", Choose(i + 1, 60, 60, 82, 70, 60, 120)))
            If flxGrd.Cols(i).Width < 60 Then flxGrd.Cols(i).Width = 60
        Next i

    End Sub


    Private Sub SaveIni()

        Dim i As Integer

        Call Files.IniSavePos(Me, sSection)

        For i = 0 To flxGrd.Cols.Count - 1
            With flxGrd.Cols(i)
                ' Saves WidthDisplay under the same "<column name>Net" keys that LoadIni reads.
                SetRegistry(sSection, flxGrd.Cols(i).Name & "Net", .WidthDisplay)
            End With
        Next i

    End Sub

    Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick

        If bOnline = True Then
            Call UpdateValues()

        End If

    End Sub

    Private Sub ShowAllValues()

        Dim lRow As Integer

        With flxGrd

            For lRow = 1 To lUsedRows

                Call ShowMeasurmentValue(lRow)

            Next lRow

        End With

    End Sub

    Private Sub UpdateValues()

        ' Static, so the row position survives between ticks. With lUsedRows = 3, successive calls
        ' show rows 1, 2, 3, 1, and so on, and row 0, the header, is skipped.
        Static iRow As Integer

        With flxGrd

            If iRow >= lUsedRows Then
                iRow = 1
            Else
                iRow = iRow + 1
            End If

            Call ShowMeasurmentValue(iRow)

        End With

    End Sub


    ''' <summary>
    ''' wIndex picks an entry from sDC11_II_ChannelTypes; any index at or past its Count gives
    ''' "unknown type".
    ''' </summary>
    Private Function GetDescription(ByVal wIndex As Integer, ByVal wChannelNo As Integer) As String

        If wIndex < sDC11_II_ChannelTypes.Count Then
            GetDescription = sDC11_II_ChannelTypes(wIndex)
        Else
            GetDescription = "unknown type"
        End If

    End Function

    Private Sub frmDC11_II_Config_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Call GlobalKeyHandler(e, Me)

    End Sub


    Sub SetLanguageText()

        Dim FStyle As FontStyle = FontStyle.Regular

        Call SetFormFont(Me, "")

        With flxGrd

            .BeginUpdate()

            FStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
            .Font = New Font(sFont.sName, sFont.wSize, FStyle, GraphicsUnit.Point, sFont.cCharset)

            '...............................
            'Create Style for Background

            If .Styles("Normal") Is Nothing Then
                cStyleNormal = .Styles.Add("Normal")
            End If

            If .Styles("Italic") Is Nothing Then
                cStyleItalic = .Styles.Add("Italic")
            End If

            FStyle = GetFontStyle(cStyleItalic.Font.Bold, True, False, False)
            cStyleItalic.Font = New Font(cStyleItalic.Font.Name, cStyleItalic.Font.Size, FStyle, GraphicsUnit.Point, cStyleItalic.Font.GdiCharSet)

            If .Styles("Red") Is Nothing Then
                cStyleRed = .Styles.Add("Red")
            End If

            cStyleRed.ForeColor = Color.Red

            If .Styles("Combo") Is Nothing Then
                cStyleCombo = .Styles.Add("Combo")
            End If

            cStyleCombo.Trimming = StringTrimming.None

            .EndUpdate()

        End With

        Me.Text = Replace(sLanguage(2331), "&", "")

        Me.cmdClose.Text = sLanguage(168)
        Me.flxGrd.Cols(eColsName.Info).Caption = sLanguage(1427)

        Me.flxGrd.Cols(eColsName.Port).Caption = sLanguage(2172)
        Me.flxGrd.Cols(eColsName.Pin).Caption = sLanguage(1528)
        Me.flxGrd.Cols(eColsName.Terminal).Caption = sLanguage(2136)
        Me.flxGrd.Cols(eColsName.Value).Caption = sLanguage(550)
        Me.flxGrd.Cols(eColsName.Function).Caption = sLanguage(309)

        ' InitModules runs after the captions and styles exist, because the double-click handler
        ' tests the italic and red styles on cells.
        Call InitModules()

        ' While bDC11_II_ConfigActive is still False, as it is during Load, this call returns at
        ' once.
        Call flxGrd_Resize(flxGrd, Nothing)

    End Sub


    Private Sub InitGrid()

        Dim mCol As Column

        With flxGrd

            .ExtendLastCol = True
            .Cols.Fixed = 4
            .Rows.Fixed = 1
            .Rows.Count = 1
            .Cols.Count = 6

            .Cols(eColsName.Info).Name = "Index"

            .Cols(eColsName.Port).Name = "Type"
            .Cols(eColsName.Pin).Name = "Pin"
            .Cols(eColsName.Terminal).Name = "Terminal"
            .Cols(eColsName.Value).Name = "Value"
            .Cols(eColsName.Function).Name = "Funktion"

            .Cols(eColsName.Info).TextAlign = TextAlignEnum.CenterCenter
            .Cols(eColsName.Port).TextAlign = TextAlignEnum.LeftCenter
            .Cols(eColsName.Pin).TextAlign = TextAlignEnum.CenterCenter
            .Cols(eColsName.Terminal).TextAlign = TextAlignEnum.CenterCenter
            .Cols(eColsName.Value).TextAlign = TextAlignEnum.CenterCenter
            .Cols(eColsName.Function).TextAlign = TextAlignEnum.LeftCenter
            .Cols(eColsName.Pin).Visible = False

            ' Every column is set read-only here; the Function cell's combo is started only from
            ' the double-click handler. Function gets a white background and the rest take the
            ' fixed-row colour.
            For Each mCol In .Cols

                With mCol


                    If mCol.Index = eColsName.Function Then
                        .Style.BackColor = Color.White
                    Else
                        .Style.BackColor = flxGrd.Styles.Fixed.BackColor
                    End If

                    .AllowEditing = False

                End With

            Next mCol

            .AllowSorting = AllowSortingEnum.None
            .AllowDragging = AllowDraggingEnum.None
            .ShowSortPosition = ShowSortPositionEnum.None

            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle

            .Styles.EmptyArea.BackColor = SystemColors.Control
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None

            .Styles.Normal.Border.Style = BorderStyleEnum.Flat
            .Styles.Normal.Border.Color = Color.LightGray
            .Styles.Fixed.Border.Color = Color.LightGray

            .EditOptions = .EditOptions And Not CType(32, EditFlags)

            .KeyActionEnter = KeyActionEnum.None
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row

            .Styles.Focus.BackColor = .Styles.Highlight.BackColor
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

            .ShowButtons = ShowButtonsEnum.Always

            .Styles.SelectedRowHeader.BackColor = .Styles.Highlight.BackColor
            .Styles.SelectedRowHeader.ForeColor = .Styles.Highlight.ForeColor

        End With


    End Sub

    Private Sub flxGrd_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flxGrd.Resize

        If bDC11_II_ConfigActive Then

            Call RowsCountWithoutRowsEmpty(sender, 0)

            With sender
                ' When all rows fit the client height (less the horizontal scroll bar when it
                ' shows), empty rows are added to fill it. With a height of 200 and a row size of
                ' 20, a count of 10 or less becomes 11, and only the horizontal bar is kept.
                If .Rows.Count <= Int((.ClientSize.Height - IIf(.ScrollBarsVisible = ScrollBars.Horizontal, SystemInformation.HorizontalScrollBarHeight, 0)) / .Rows.DefaultSize) Then
                    .Rows.Count = Int((.ClientSize.Height) / .Rows.DefaultSize) + 1
                    .ScrollBars = ScrollBars.Horizontal
                Else
                    .ScrollBars = ScrollBars.Both
                End If
            End With

        End If

    End Sub

    Private Function GetFunctionalChannelDescription(ByVal lChannelNo As Integer, ByVal lChannelFunction As Integer) As String

        Dim lMeasOParam As Integer
        Dim lFunctionNo As Integer

        lFunctionNo = lDC11_II_ChannelTypes(lChannelFunction)

        ' A negative function number from lDC11_II_ChannelTypes means there is nothing to
        ' describe, so an empty string comes back.
        If lFunctionNo < 0 Then
            GetFunctionalChannelDescription = ""
            Exit Function
        End If

        lMeasOParam = lFunctionalChannelNo(lChannelNo, lFunctionNo)

        ' For channel 4 and function number 3, the table gives 1, and the result is that
        ' function's name followed by " 1".
        GetFunctionalChannelDescription = sDC11_II_ChannelTypeName(lFunctionNo) & " " & lMeasOParam.ToString()

    End Function


    ''' <summary>
    ''' A function chosen in the Function combo is marked as a channel change (closing then offers to
    ''' save and restart the unit) and the values are shown again.
    ''' </summary>
    Private Sub flxGrd_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        If e.Col <> CInt(eColsName.Function) Or e.Row < flxGrd.Rows.Fixed Then Exit Sub
        Dim sText As String = CStr(flxGrd(e.Row, e.Col))
        If mComboMap Is Nothing OrElse String.IsNullOrEmpty(sText) Then Exit Sub
        If mComboMap.Contains(sText) Then
            ' The parameter number is kDC11_II_ConfigBase plus the row's UserData, so with
            ' UserData 3 it is base + 3. The value is the number that mComboMap gives for the
            ' chosen description.
            SetValue(kDC11_II_ConfigBase + CInt(flxGrd.Rows(e.Row).UserData), CDbl(mComboMap(sText)), Me.Handle.ToInt32)
            bChannelChanged = True
        End If
        ' Runs even when the text is not found in the map, so every used row is shown again after
        ' any edit of the Function column.
        ShowAllValues()
    End Sub

End Class
