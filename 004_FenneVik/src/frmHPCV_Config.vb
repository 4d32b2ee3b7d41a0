' Shows a grid of channels in which the function of each channel can be picked from a drop-down,
' and writes the picked function number to the unit as a parameter. Load builds the grid and
' restores column widths and window position. SetLanguageText then creates the cell styles, sets
' the captions and calls InitModules. A double-click on a Function cell fills cStyleCombo and
' mComboMap from that channel's config list. AfterEdit maps the chosen text back to a number,
' calls SetValue and sets bChannelChanged. A timer refreshes one row per tick while online, and
' closing offers to save and restart the unit once a function was changed.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Friend Class frmHPCV_Config

  Private Const sSection As String = "HPCV_Config"
  ''' <summary>
  ''' Each of these two strings holds eight semicolon-separated entries.
  ''' </summary>
  Private Const kPinAssign As String = "N-P;R-S;F;H-D;K;n.a.;B;E"
  Private Const kTerminalAssign As String = "X5-I/X5-H;X4-I/X4-H;X4-C;X5-K/X5-L;X4-A;X4-B;X4-D;X4-E"

#Region "Module Structure"
  ''' <summary>
  ''' Holds per-channel data in sFunction, which is indexed by the channel number kept in each grid
  ''' row's UserData.
  ''' </summary>
  Private Structure ModuleStruct
    Dim wIoRelativeChannelNo As Short
    Dim bMainChannel As Boolean 'Is this main channel of modbus0- or IO-Server Module?
    Dim bSecondChannel As Boolean
    Dim bChannelOk As Boolean
    ''' <summary>
    ''' Config numbers offered in the combo for this channel, unless bSecondChannel is set, in which
    ''' case GetChannelBConfig supplies the list.
    ''' </summary>
    Dim lConfigs() As Integer
  End Structure
#End Region

  ''' <summary>
  ''' The values are column indexes, Port = 0 up to Function = 5; InitGrid fixes the first four, so
  ''' only Info and Function scroll.
  ''' </summary>
  Public Enum eColsName
    Port
    Pin
    Terminal
    Value
    Info
    [Function]
  End Enum

  ''' <summary>
  ''' 17 rows by channel number, 6 columns by channel type, with 0 meaning no number; for example,
  ''' channel 5 with type 2 yields 1, and channel 5 with type 1 yields 6.
  ''' </summary>
  Dim lFunctionalChannelNo(,) As Integer = {{1, 1, 0, 0, 0, 0}, {2, 2, 0, 0, 0, 0}, {3, 3, 0, 0, 0, 0}, {4, 4, 0, 0, 0, 0}, {5, 5, 0, 0, 0, 0}, _
                                            {0, 6, 1, 1, 0, 0}, {0, 7, 0, 0, 0, 0}, {0, 8, 0, 0, 0, 0}, {0, 9, 0, 0, 0, 0}, {0, 10, 0, 0, 0, 0}, {0, 11, 0, 0, 0, 0}, {0, 12, 0, 0, 0, 0}, {0, 13, 0, 0, 0, 0}, {0, 14, 0, 0, 0, 0}, {0, 0, 0, 0, 1, 0}, {0, 0, 0, 0, 0, 1}, {0, 0, 0, 0, 0, 2}}
  ''' <summary>
  ''' Same 17 by 6 layout as lFunctionalChannelNo, again with 0 where a channel has no entry for a
  ''' type.
  ''' </summary>
  Dim lMeasOParamNo(,) As Integer = {{3501, 3501, 0, 0, 0, 0}, {3511, 3511, 0, 0, 0, 0}, {3521, 3521, 0, 0, 0, 0}, {3531, 3531, 0, 0, 0, 0}, {3541, 3541, 0, 0, 0, 0}, _
                                          {0, 0, 0, 3402, 0, 0}, {0, 3660, 0, 0, 0, 0}, {0, 3661, 0, 0, 0, 0}, {0, 3662, 0, 0, 0, 0}, {0, 3663, 0, 0, 0, 0}, {0, 3664, 0, 0, 0, 0}, {0, 3665, 0, 0, 0, 0}, {0, 3666, 0, 0, 0, 0}, {0, 3667, 0, 0, 0, 0}, {0, 0, 0, 0, 3681, 0}, {0, 0, 0, 0, 0, 2851}, {0, 0, 0, 0, 0, 2852}}

  ''' <summary>
  ''' Declared with upper bound 17, so it holds indexes 0 to 17.
  ''' </summary>
  Dim sFunction(17) As ModuleStruct
  Dim lHPCV_Max_IoChannels As Integer
  Dim bComboUpdate As Boolean
  Dim bChannelChanged As Boolean 'New Channel was selected
  Private mComboMap As MultiColumnDictionary
  Private lUsedRows As Integer
  ' the following must be initialized once or we get an exception (NullReferenceException: Object reference not set to an instance of an object. at C1.Win.C1FlexGrid.C1FlexGrid.SetValue(Int32 r, Int32 c, Object value, Int32 refresh))
  ' and we need a style to set the combo datasource => no success with c1.win.c1flexgrid.cell will throw an exception (cell style not yet initialized!);
  Private cStyleNormal, cStyleItalic, cStyleRed, cStyleCombo As CellStyle

  ''' <summary>
  ''' AfterEdit has no Handles clause, so it is wired up here.
  ''' </summary>
  Public Sub New()
    InitializeComponent()
    AddHandler flxGrd.AfterEdit, AddressOf flxGrd_AfterEdit
  End Sub

  Private Sub frmHPCV_Config_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    Cursor.Current = Cursors.WaitCursor
    Me.Tag = kHPCV_Config
    Me.MinimumSize = New System.Drawing.Size(250, 270)
    bChannelChanged = False

    lHPCV_Max_IoChannels = 17

    ' InitGrid must run before LoadIni, because the registry keys are built from the column names
    ' set there.
    InitGrid()
    LoadIni()
    Files.IniLoadPos(Me, sSection)

    ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)

    ' SetLanguageText creates cStyleCombo, which the double-click handler relies on; it runs
    ' before bHPCV_ConfigActive is set, so its call to flxGrd_Resize does nothing during load.
    Call SetLanguageText()

    bHPCV_ConfigActive = True
    Cursor.Current = Cursors.Default
  End Sub

  Private Sub cmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Me.Close()
  End Sub

  Private Sub flxGrd_BeforeDoubleClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles flxGrd.BeforeDoubleClick
    Dim lRow As Integer = flxGrd.HitTest(e.X, e.Y).Row
    Dim lCol As Integer = flxGrd.HitTest(e.X, e.Y).Column
    Dim dt As New DataTable
    Dim sOptionItem As String = ""

    ' Only the Function column of a data row may open the combo.
    If lCol < CInt(eColsName.Function) Or lRow = 0 Then
      e.Cancel = True
    Else

      ' check disabled channel
      Dim cStyle As CellStyle
      cStyle = flxGrd.GetCellStyle(lRow, eColsName.Function)
      ' An italic cell that is not red marks a disabled channel; a red italic cell can still be
      ' edited.
      If Not cStyle Is Nothing AndAlso (cStyle.Font.Italic = True And cStyle.ForeColor <> Color.Red) Then
        e.Cancel = True
      ElseIf lRow > 0 AndAlso String.IsNullOrEmpty(flxGrd.Item(lRow, eColsName.Port)) Then
        e.Cancel = True
      Else
        If lCol = CInt(eColsName.Function) Then

          Dim wChannelNo As Integer = CType(flxGrd.Rows(lRow).UserData, Integer)
          Dim lConfigs() As Integer
          Dim i As Integer
          If sFunction(wChannelNo).bSecondChannel Then
            lConfigs = GetChannelBConfig(wChannelNo)
          Else
            lConfigs = sFunction(wChannelNo).lConfigs
          End If
          dt.Columns.Add("Key", GetType(System.String))
          dt.Columns.Add("Value", GetType(System.String))
          For i = 0 To UBound(lConfigs)
            ' Each item is built as "description|number" and then split into the Key and Value
            ' columns, so the combo shows descriptions while AfterEdit recovers the number.
            sOptionItem = GetDescription(lConfigs(i), wChannelNo) + "|" & lConfigs(i)
            dt.Rows.Add(sOptionItem.Split("|"c))
          Next
          If Not mComboMap Is Nothing Then
            mComboMap.Clear()
          End If
          mComboMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(dt, "Key", New String() {"Value"}, 1)
          cStyleCombo.DataMap = New MultiColumnDictionary(dt, "Key", New String() {"Key"}, 0)
          flxGrd.SetCellStyle(lRow, eColsName.Function, cStyleCombo)
          ' The combo editor is opened and dropped down at once, so the user can pick a function
          ' with a single double-click.
          flxGrd.StartEditing()
          If Not CType(flxGrd.Editor, ComboBox) Is Nothing Then
            CType(flxGrd.Editor, ComboBox).DroppedDown = True
          End If

        End If
      End If
    End If
  End Sub

  Private Sub frmHPCV_Config_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    ' Column widths and position are saved on every close, before the restart prompt.
    SaveIni()
    If bOnline And bChannelChanged Then
      ' The form is hidden before the prompt; the save and reset happen only if the unit is
      ' online, a function was changed and the user answers Yes.
      Me.Hide()
      If NORROLIXMsgBox(sLanguage(1358) + ControlChars.NewLine + Replace(sLanguage(1368), "xxx", "FenneVik"), vbYesNo Or vbExclamation, Me.Text, -1) = vbYes Then
        Me.Hide()
        SaveParameter(False) 'Save to RAM and FLASH
        ResetControlUnit(True, "", "")
      End If
    End If
    bHPCV_ConfigActive = False
  End Sub

  Private Sub LoadIni()
    Dim nIndex As Integer
    For nIndex = 0 To flxGrd.Cols.Count - 1
      ' Widths default by column index (60, 60, 82, 70, 60, 120) under the key column name plus
      ' "Net", and are never less than 60.
      flxGrd.Cols(nIndex).Width = GetRegistry(sSection, flxGrd.Cols(nIndex).Name & "Net", Choose(nIndex + 1, 60, 60, 82, 70, 60, 120))
      If flxGrd.Cols(nIndex).Width < 60 Then flxGrd.Cols(nIndex).Width = 60
    Next
  End Sub

  Private Sub SaveIni()
    Dim nIndex As Integer
    Files.IniSavePos(Me, sSection)
    For nIndex = 0 To flxGrd.Cols.Count - 1
      ' WidthDisplay is stored, so LoadIni restores the width as it was shown.
      SetRegistry(sSection, flxGrd.Cols(nIndex).Name & "Net", flxGrd.Cols(nIndex).WidthDisplay)
    Next nIndex
  End Sub

  Private Sub tmrUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdate.Tick
    If bOnline Then
      UpdateValues()
    End If
  End Sub

  Private Sub ShowAllValues()
    With flxGrd
      For i As Integer = 1 To lUsedRows
        ShowMeasurmentValue(i)
      Next
    End With
  End Sub

  ' this method updates the table with only one channel who gets updated; next channel gets his updates on next frequncy tick of updatem ethod
  Private Sub UpdateValues()
    ' Static, so the position is kept between ticks; it starts at 0, so the first tick shows row
    ' 1.
    Static iRow As Integer
    With flxGrd
      ' Cycles rows 1 to lUsedRows; with lUsedRows = 3, ticks show rows 1, 2, 3, 1 and so on, and
      ' with 0 used rows row 1 is shown every tick.
      If iRow >= lUsedRows Then
        iRow = 1
      Else
        iRow = iRow + 1
      End If
      ShowMeasurmentValue(iRow)
    End With
  End Sub

  Private Function GetDescription(ByVal wIndex As Integer, ByVal wChannelNo As Integer) As String
    ' Indexes at or past the end of sHPCV_ChannelTypes give "unknown type" instead of an
    ' out-of-range error.
    If wIndex < sHPCV_ChannelTypes.Count Then
      Return sHPCV_ChannelTypes(wIndex)
    Else
      Return "unknown type"
    End If

  End Function

  Private Sub frmHPCV_Config_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    GlobalKeyHandler(e, Me)
  End Sub

  Public Sub SetLanguageText()
    Dim lFontStyle As System.Drawing.FontStyle = FontStyle.Regular

    SetFormFont(Me, "")

    With flxGrd
      .BeginUpdate()
      lFontStyle = AS_Module.GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
      .Font = New Font(sFont.sName, sFont.wSize, lFontStyle, GraphicsUnit.Point, sFont.cCharset)

      ' A style is created and assigned to its field only when the grid does not have it yet, so
      ' repeated calls reuse the existing styles.
      If .Styles("Normal") Is Nothing Then cStyleNormal = .Styles.Add("Normal")
      If .Styles("Italic") Is Nothing Then cStyleItalic = .Styles.Add("Italic")
      lFontStyle = AS_Module.GetFontStyle(cStyleItalic.Font.Bold, True, False, False)
      ' The italic style gets a new Font with italic set; the font is rebuilt rather than edited.
      cStyleItalic.Font = New Font(cStyleItalic.Font.Name, cStyleItalic.Font.Size, lFontStyle, GraphicsUnit.Point, cStyleItalic.Font.GdiCharSet)

      If .Styles("Red") Is Nothing Then cStyleRed = .Styles.Add("Red")
      cStyleRed.ForeColor = Color.Red

      If .Styles("Combo") Is Nothing Then cStyleCombo = .Styles.Add("Combo")
      cStyleCombo.Trimming = StringTrimming.None
      .EndUpdate()
    End With

    Me.Text = Replace(sLanguage(2182), "&", "")
    cmdClose.Text = sLanguage(168)
    flxGrd.Cols(CInt(eColsName.Info)).Caption = sLanguage(1427)
    flxGrd.Cols(CInt(eColsName.Port)).Caption = sLanguage(2172)
    flxGrd.Cols(CInt(eColsName.Pin)).Caption = sLanguage(1528)
    flxGrd.Cols(CInt(eColsName.Terminal)).Caption = sLanguage(2136)
    flxGrd.Cols(CInt(eColsName.Value)).Caption = sLanguage(550)
    flxGrd.Cols(CInt(eColsName.Function)).Caption = sLanguage(309)

    InitModules()
    flxGrd_Resize(flxGrd, Nothing)
  End Sub

  Private Sub InitGrid()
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
      .Cols(eColsName.Terminal).Visible = False

      For Each col As C1.Win.C1FlexGrid.Column In .Cols
        With col
          If .Index = eColsName.Function Then
            .Style.BackColor = Color.White
          Else
            .Style.BackColor = flxGrd.Styles.Fixed.BackColor
          End If
          .AllowEditing = False
        End With
      Next

      ' Grid properties
      .AllowSorting = 0
      .AllowDragging = 0
      .ShowSortPosition = 0
      .BorderStyle = 1
      .Styles.EmptyArea.BackColor = SystemColors.Control
      .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
      .Styles.Normal.Border.Style = BorderStyleEnum.Flat
      .Styles.Normal.Border.Color = Color.LightGray
      .Styles.Fixed.Border.Color = Color.LightGray

      ' allow user to type directly into a cell
      .EditOptions = .EditOptions And Not CType(32, EditFlags)
      .KeyActionEnter = KeyActionEnum.None

      ' change selection color
      .SelectionMode = 3
      .Styles.Focus.BackColor = .Styles.Highlight.BackColor

      .FocusRect = 0 'kein Focus-Rechteck
      .ShowButtons = 1
      .Styles.SelectedRowHeader.BackColor = .Styles.Highlight.BackColor
      .Styles.SelectedRowHeader.ForeColor = .Styles.Highlight.ForeColor
    End With
  End Sub

  Private Sub flxGrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxGrd.Resize
    ' Does nothing until Load has finished and set bHPCV_ConfigActive.
    If bHPCV_ConfigActive Then
      RowsCountWithoutRowsEmpty(sender, 0)
      With sender
        ' If all rows fit in the client height, less a visible horizontal scrollbar, padding rows
        ' fill the view; for example, a height of 200 with a row size of 20 fits 10 rows, so the
        ' count becomes 11 and only the horizontal scrollbar is kept.
        If .Rows.Count <= Int((.ClientSize.Height - IIf(.ScrollBarsVisible = ScrollBars.Horizontal, SystemInformation.HorizontalScrollBarHeight, 0)) / .Rows.DefaultSize) Then
          .Rows.Count = Int(.ClientSize.Height / .Rows.DefaultSize) + 1
          .ScrollBars = ScrollBars.Horizontal
        Else
          .ScrollBars = ScrollBars.Both
        End If
      End With
    End If
  End Sub

  Private Function GetFunctionalChannelDescription(ByVal lChannelNo As Integer, ByVal lChannelFunction As Integer) As String
    Dim lType As Integer
    Dim lNo As Integer
    ' The chosen function is first mapped to a channel type; a negative type or a 0 entry in
    ' lFunctionalChannelNo gives an empty description.
    lType = lHPCV_ChannelTypes(lChannelFunction)
    If lType >= 0 Then
      lNo = lFunctionalChannelNo(lChannelNo, lType)
      If lNo > 0 Then
        GetFunctionalChannelDescription = sHPCV_ChannelTypeName(lType) + " " + lNo.ToString
      Else
        GetFunctionalChannelDescription = String.Empty
      End If
    Else
      GetFunctionalChannelDescription = String.Empty
    End If
  End Function

    ''' <summary>
    ''' A function chosen in the Function combo is marked as a channel change (closing then offers to
    ''' save and restart the unit) and the values are shown again.
    ''' </summary>
    Private Sub flxGrd_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        ' Only edits in data rows of the Function column are handled.
        If e.Col <> CInt(eColsName.Function) Or e.Row < flxGrd.Rows.Fixed Then Exit Sub
        Dim sText As String = CStr(flxGrd(e.Row, e.Col))
        If mComboMap Is Nothing OrElse String.IsNullOrEmpty(sText) Then Exit Sub
        If mComboMap.Contains(sText) Then
            ' The parameter number is kHPCV_ConfigBase plus the channel number from the row's
            ' UserData; for example, UserData 3 writes to kHPCV_ConfigBase + 3.
            SetValue(kHPCV_ConfigBase + CInt(flxGrd.Rows(e.Row).UserData), CDbl(mComboMap(sText)), Me.Handle.ToInt32)
            bChannelChanged = True
        End If
        ' All rows are refreshed, even when the text was not found in the map and nothing was
        ' written.
        ShowAllValues()
    End Sub

End Class
