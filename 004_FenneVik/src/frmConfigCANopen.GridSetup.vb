' Lays out and drives the RPDO, TPDO and status C1FlexGrid tables of the CANopen configuration
' form, and handles focus and keys for its text boxes. initSevlist must run first: it fixes each
' grid's columns, widths, styles, row labels, unchecked active boxes, "0x" prefixes and "$NODEID"
' markers. A mouse press on the TPDO grid then toggles a row's active box, recolours its length
' cell through SetStyleforTelLen0 and sends the new state with SetValue. Most Leave handlers
' commit a value by passing a synthetic Enter key (character 13) to the matching KeyPress handler.
' MakeObjectDescription appends INI-style object sections to a caller-owned StringBuilder.
Imports System.Drawing
Imports System.Text

Partial Friend Class frmConfigCANopen
	Inherits HwParameters.BasicForm

#Region "Eigene Funktionen"


    ''' <summary>
    ''' Highlights a zero telegram length on an active row: if the active checkbox is checked and
    ''' the length cell holds 0, the cell turns red and GetFontStyle gets True as its first flag;
    ''' otherwise it turns black with that flag False. The italic state of the current font is kept
    ''' either way.
    ''' </summary>
    Private Sub SetStyleforTelLen0(FlxGrdName As C1.Win.C1FlexGrid.C1FlexGrid, lColActiveIndex As Integer, lColLenIndex As Integer, index As Integer)
        Dim MydefStyleCheck As C1.Win.C1FlexGrid.CellStyle
        Dim wFontStyle As System.Drawing.FontStyle = FontStyle.Regular

        MydefStyleCheck = FlxGrdName.GetCellStyle(index, lColLenIndex)
        If MydefStyleCheck Is Nothing Then
            ' A new style copied from Normal is created only when the cell has none. Its name is
            ' built from row and column, as in RowsEnabled, so each cell keeps its own style.
            MydefStyleCheck = FlxGrdName.Styles.Add("New" & CStr(index) & lColLenIndex.ToString(), FlxGrdName.Styles.Normal)
            FlxGrdName.SetCellStyle(index, lColLenIndex, MydefStyleCheck)
        End If

        ' And evaluates both sides, so the length cell is always read, even on an unchecked row.
        If (FlxGrdName.GetCellCheck(index, lColActiveIndex) = C1.Win.C1FlexGrid.CheckEnum.Checked) And FlxGrdName.GetData(index, lColLenIndex) = 0 Then
            wFontStyle = GetFontStyle(True, MydefStyleCheck.Font.Italic, False, False)
            MydefStyleCheck.ForeColor = Color.Red
        Else
            wFontStyle = GetFontStyle(False, MydefStyleCheck.Font.Italic, False, False)
            MydefStyleCheck.ForeColor = Color.Black
        End If
        ' The font is rebuilt from its name and size, because the style of a Font object cannot be
        ' changed once it exists.
        MydefStyleCheck.Font = New Font(MydefStyleCheck.Font.Name, MydefStyleCheck.Font.Size, wFontStyle)

    End Sub

    ''' <summary>
    ''' The selection is queued with BeginInvoke so it runs after the Enter event has finished, and
    ''' later handling of the focus change does not undo it.
    ''' </summary>
    Private Sub txtCanOpenConfig_Enter(eventSender As Object, eventArgs As EventArgs)
        Dim Index As Short = txtCanOpenConfig.GetIndex(eventSender)
        BeginInvoke(
            Sub()
                SelectAllText(txtCanOpenConfig(Index))
            End Sub)
    End Sub

    ''' <summary>
    ''' Leaving the box acts like pressing Enter, so KeyPress handles the commit the same way for
    ''' both paths.
    ''' </summary>
    Private Sub txtCanOpenConfig_Leave(eventSender As Object, eventArgs As EventArgs)
        Dim Index As Short = txtCanOpenConfig.GetIndex(eventSender)
        txtCanOpenConfig_KeyPress(txtCanOpenConfig(Index), New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>
    ''' txtTPDOTxType is a single control wired with Handles, so no index lookup is needed, unlike
    ''' the control arrays here.
    ''' </summary>
    Private Sub txtTPDOTxType_Enter(eventSender As Object, eventArgs As EventArgs) Handles txtTPDOTxType.Enter
        BeginInvoke(
            Sub()
                SelectAllText(txtTPDOTxType)
            End Sub)
    End Sub

    ''' <summary>
    ''' Unlike the other Leave handlers, this one sends no Enter key to a KeyPress handler and only
    ''' reselects the text.
    ''' </summary>
    Private Sub txtTPDOTxType_Leave(eventSender As Object, eventArgs As EventArgs) Handles txtTPDOTxType.Leave
        BeginInvoke(
            Sub()
                SelectAllText(txtTPDOTxType)
            End Sub)
    End Sub

    Private Sub txtTPDOAssign_Enter(eventSender As Object, eventArgs As EventArgs)
        Dim Index As Short = txtTPDOAssign.GetIndex(eventSender)
        BeginInvoke(
            Sub()
                SelectAllText(txtTPDOAssign(Index))
            End Sub)
    End Sub

    Private Sub txtTPDOAssign_Leave(eventSender As Object, eventArgs As EventArgs)
        Dim Index As Short = txtTPDOAssign.GetIndex(eventSender)
        txtTPDOAssign_KeyPress(txtTPDOAssign(Index), New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>
    ''' Filters a typed character: it returns the key code for digits 0 to 9, backspace (8), Ctrl+C
    ''' (3) and Ctrl+V (22), and 0 for anything else. For example, '5' (53) returns 53 and 'a' (97)
    ''' returns 0.
    ''' </summary>
    Private Function GetKeyParamNum(KeyAscii As Short) As Short
        GetKeyParamNum = 0

        Select Case Chr(KeyAscii)
            Case "0"c To "9"c
                'Zahlen
                GetKeyParamNum = KeyAscii
            Case Chr(8)
                'Löschen
                GetKeyParamNum = KeyAscii
            Case Chr(3), Chr(22)
                'Kopieren / Einfügen
                GetKeyParamNum = KeyAscii
        End Select

    End Function

    Private Sub txtTPDOHyst_Enter(eventSender As Object, eventArgs As EventArgs)
        Dim Index As Short = txtTPDOHyst.GetIndex(eventSender)
        BeginInvoke(
            Sub()
                SelectAllText(txtTPDOHyst(Index))
            End Sub)
    End Sub

    ''' <summary>
    ''' Up and Down arrow keys step the hysteresis parameter. The text box is then refreshed from
    ''' the stored value, and its text is selected again.
    ''' </summary>
    Private Sub txtTPDOHyst_KeyDown(eventSender As Object, eventArgs As KeyEventArgs)
        Dim Index As Short = txtTPDOHyst.GetIndex(eventSender)
        ' Each TPDO tab holds four hysteresis parameters, so the code is base + Index + tab × 4.
        ' For example, tab 2 and box 1 give base + 9.
        Dim ParamCode As Integer = Definitionen.sInOutChannel.lCANopenTPDOHyst + Index + (wOldTabTPDOIndex * 4)

        If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Or eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
            ParamValueStepChange(ParamCode, eventArgs, Handle.ToInt32())
            GetHystInConfigValue(Index)
            SelectAllText(txtTPDOHyst(Index))
        End If
    End Sub

    Private Sub txtTPDOHyst_Leave(eventSender As Object, eventArgs As EventArgs)
        Dim Index As Short = txtTPDOHyst.GetIndex(eventSender)
        txtTPDOHyst_KeyPress(txtTPDOHyst(Index), New System.Windows.Forms.KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>
    ''' Writes one section headed "[sIndex]" followed by key=value lines and a blank line. If
    ''' sSubNumber is given, the section only states SubNumber and ObjectType, as the header of an
    ''' object with sub-entries. Otherwise it carries the full type, limit, access, default and
    ''' mapping lines.
    ''' </summary>
    Private Function MakeObjectDescription(ByRef sSaveBuffer As StringBuilder, sIndex As String, Optional sParameterName As String = "", Optional sSubNumber As String = "", Optional sObjectType As String = "", Optional sDataType As String = "", Optional sLowLimit As String = "", Optional sHighLimit As String = "", Optional sAccessType As String = "", Optional sDefaultValue As String = "", Optional sPDOMapping As String = "", Optional sObjFlags As String = "") As Boolean
        Dim tempStr() As String


        sSaveBuffer.AppendLine("[" + sIndex + "]")
        sSaveBuffer.AppendLine("ParameterName=" + sParameterName)

        If sSubNumber <> "" Then
            sSaveBuffer.AppendLine("SubNumber=" + sSubNumber)
            sSaveBuffer.AppendLine("ObjectType=" + sObjectType)
        Else
            sSaveBuffer.AppendLine("ObjectType=" + sObjectType)
            sSaveBuffer.AppendLine("DataType=" + sDataType)
            sSaveBuffer.AppendLine("LowLimit=" + sLowLimit)
            sSaveBuffer.AppendLine("HighLimit=" + sHighLimit)
            sSaveBuffer.AppendLine("AccessType=" + sAccessType)

            ' "0" and empty defaults are written unchanged. Any other value is split at "x", and
            ' its last part is passed through RightString after being prefixed with 2, 4 or 8
            ' zeros for data types 0x0005, 0x0006 and 0x0007.
            If sDefaultValue <> "0" And sDefaultValue <> "" Then
                tempStr = Split(sDefaultValue, "x")
                Select Case sDataType
                    Case "0x0005"
                        tempStr(UBound(tempStr)) = RightString("00" & tempStr(UBound(tempStr)), 2)
                    Case "0x0006"
                        tempStr(UBound(tempStr)) = RightString("0000" & tempStr(UBound(tempStr)), 4)
                    Case "0x0007"
                        tempStr(UBound(tempStr)) = RightString("00000000" & tempStr(UBound(tempStr)), 8)
                End Select

                ' The rejoined value only replaces the input when it held an "x". A plain value
                ' such as "12" has one part, so it is written as it was given.
                If UBound(tempStr) > 0 Then
                    sDefaultValue = tempStr(0) & "x" & tempStr(1)
                End If
            End If

            sSaveBuffer.AppendLine("DefaultValue=" + sDefaultValue)
            sSaveBuffer.AppendLine("PDOMapping=" + sPDOMapping)

            'Spalte ObjFlags schreiben, sonst auskommentiert
            sSaveBuffer.AppendLine(IIf(bUseObjFlags, "", ";") & "ObjFlags=" & sObjFlags)
        End If

        ' The empty line separates this section from the next one appended to the same buffer.
        sSaveBuffer.AppendLine("")

    End Function

    ''' <summary>
    ''' Builds three fixed-size grids with no scroll bars. The RPDO grid has 7 columns and 10 data
    ''' rows under one header row. The TPDO grid has 6 columns and 16 data rows. The status grid is
    ''' 11 by 5, with merged headers.
    ''' </summary>
    Private Sub initSevlist()
        Dim sum_width As Integer
        Dim sum_height As Integer
        Dim MydefStyleCheck As C1.Win.C1FlexGrid.CellStyle

        With FlxGrdRPDO
            .BeginUpdate()
            .Cols.Count = 7
            .Rows.Fixed = 1
            .Cols.Fixed = 1
            .Rows.Count = 11
            .ScrollBars = ScrollBars.None
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never

            .Cols(0).Name = "Active"
            .Cols(1).Name = "RPDOIDUnit"
            .Cols(2).Name = "RPDOID"
            .Cols(3).Name = "NodeID"
            .Cols(4).Name = "RPDOEvtTim"
            .Cols(5).Name = "RPDOEvtTimUnit"
            .Cols(6).Name = "RPDOTelLen"

            .Cols(0).Width = 80
            .Cols(1).Width = 20
            .Cols(2).Width = 50
            .Cols(3).Width = 60
            .Cols(4).Width = 60
            .Cols(5).Width = 15
            .Cols(6).Width = 110

            .Cols(1).Style = .Styles.Fixed
            .Cols(3).Style = .Styles.Fixed
            .Cols(5).Style = .Styles.Fixed

            .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(3).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            sum_width = 0
            ' Every column is first locked, typed as String and summed for width; the editable ID
            ' and event-time columns are opened again afterwards. The grid is sized to total width
            ' + 2 and header height × row count, so all rows show without scrolling.
            For Each cb As C1.Win.C1FlexGrid.Column In .Cols
                sum_width = sum_width + cb.Width
                cb.AllowEditing = False
                cb.AllowDragging = False
                cb.AllowResizing = False
                cb.AllowSorting = False
                cb.DataType = GetType(String)
            Next cb
            .Size = New System.Drawing.Size(sum_width + 2, .Rows(0).HeightDisplay * .Rows.Count)

            .Cols(0).AllowEditing = False
            .Cols(2).AllowEditing = True
            .Cols(4).AllowEditing = True

            ' Row n is labelled "RPDO n" and starts inactive. Only rows 1 to 4 get "$NODEID" in
            ' the NodeID column, so rows 5 to 10 leave it empty.
            For index As Integer = 1 To .Rows.Count - 1
                FlxGrdRPDO(index, 0) = "RPDO " & index.ToString()
                FlxGrdRPDO.SetCellCheck(index, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                FlxGrdRPDO(index, 1) = "0x"
                If index < 5 Then
                    FlxGrdRPDO(index, 3) = "$NODEID"
                End If
                FlxGrdRPDO(index, 5) = "s"
                ' Each length cell starts light gray and is tagged "Disabled" in its user data.
                ' Its style name combines the row with the TelLen enum member name.
                MydefStyleCheck = .GetCellStyle(index, 6)
                If MydefStyleCheck Is Nothing Then
                    MydefStyleCheck = .Styles.Add("New" & CStr(index) & RPDOColsName.TelLen.ToString(), .Styles.Normal)
                End If

                MydefStyleCheck.BackColor = Color.LightGray
                .SetUserData(index, 6, "Disabled")
                .SetCellStyle(index, 6, MydefStyleCheck)

            Next index
            .EndUpdate()
            .Refresh()
        End With

        With FlxGrdTPDO
            .BeginUpdate()
            .Cols.Count = 6
            .Rows.Fixed = 1
            .Cols.Fixed = 1
            ' 17 rows give one header row and TPDO rows 1 to 16. Row r is tied to buttonList(r -
            ' 1) in the mouse handler.
            .Rows.Count = 17
            .ScrollBars = ScrollBars.None
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never

            .Cols(0).Name = "TPDOButton"
            .Cols(1).Name = "Active"
            .Cols(2).Name = "TPDOIDUnit"
            .Cols(3).Name = "TPDOID"
            .Cols(4).Name = "NodeID"
            .Cols(5).Name = "TPDOTelLen"

            .Cols(0).Width = 60
            .Cols(1).Width = 70
            .Cols(2).Width = 20
            .Cols(3).Width = 50
            .Cols(4).Width = 60
            .Cols(5).Width = 110

            .Cols(2).Style = .Styles.Fixed
            .Cols(4).Style = .Styles.Fixed

            .Cols(1).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
            .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

            sum_width = 0
            For Each cb As C1.Win.C1FlexGrid.Column In .Cols
                sum_width = sum_width + cb.Width
                cb.AllowEditing = False
                cb.AllowDragging = False
                cb.AllowResizing = False
                cb.AllowSorting = False
                cb.DataType = GetType(String)
            Next cb
            .Size = New System.Drawing.Size(sum_width + 2, .Rows(0).HeightDisplay * .Rows.Count)

            .Cols(3).AllowEditing = True
            .Cols(5).AllowEditing = False
            .Cols(1).AllowEditing = False

            ' Row setup for TPDO matches RPDO, but there is no row label and no gray length style.
            For index As Integer = 1 To .Rows.Count - 1
                FlxGrdTPDO.SetCellCheck(index, 1, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                FlxGrdTPDO(index, 2) = "0x"
                If index < 5 Then
                    FlxGrdTPDO(index, 4) = "$NODEID"
                End If
            Next index
            .EndUpdate()
            .Refresh()
        End With

        With FlxGrd_Status
            .Rows.Count = 11
            .Cols.Count = 5
            .ScrollBars = ScrollBars.None
            .ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never

            .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
            .KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.None

            .AllowEditing = False
            ' Custom merging applies only to the ranges added below: rows 0 and 5 across columns 0
            ' to 1, and row 0 across columns 2 to 3.
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            .BackColor = SystemColors.Control
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle

            .Cols(0).ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.Scale
            .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
            .Rows(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter

            .Cols(0).Width = 20
            .Cols(1).Width = 140
            .Cols(2).Width = 140
            .Cols(3).Width = 40
            .Cols(4).Width = 10

            .MergedRanges.Add(.GetCellRange(0, 0, 0, 1))
            .MergedRanges.Add(.GetCellRange(5, 0, 5, 1))
            .MergedRanges.Add(.GetCellRange(0, 2, 0, 3))

            sum_width = 0
            sum_height = 0

            ' Every row is set to 20 pixels. Width and height are then summed with 2 added for the
            ' border.
            For Each r As C1.Win.C1FlexGrid.Row In .Rows
                r.Height = 20
                sum_height = sum_height + r.Height
            Next

            For Each c As C1.Win.C1FlexGrid.Column In .Cols
                sum_width = sum_width + c.Width
            Next c
            FlxGrd_Status.Size = New System.Drawing.Size(sum_width + 2, sum_height + 2)

            ' Cells (2,3) and (3,3) share one style with a window background, an inset black
            ' border, and a look of input boxes. If (2,3) already has a style, that style is
            ' changed and also given to (3,3).
            MydefStyleCheck = .GetCellStyle(2, 3)
            If MydefStyleCheck Is Nothing Then
                MydefStyleCheck = .Styles.Add("New", .Styles.Normal)
            End If
            MydefStyleCheck.BackColor = SystemColors.Window
            MydefStyleCheck.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Inset
            MydefStyleCheck.Border.Color = Color.Black
            .SetCellStyle(2, 3, MydefStyleCheck)
            .SetCellStyle(3, 3, MydefStyleCheck)
        End With

    End Sub

    ''' <summary>
    ''' Clicks on the header row, or on a row whose hosted checkbox in buttonList is not checked,
    ''' are cancelled. Column 1 toggles the active state and sends 1 or 0 to parameter
    ''' lCANopenTPDOOn + row - 1. Column 3 opens the editor, and any other column is ignored.
    ''' </summary>
    Private Sub FlxGrdTPDO_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlxGrdTPDO.BeforeMouseDown
        'Einfügen Routine für aktivieren des Objects
        Dim lActiveCheckBox As Integer
        Dim iActive As Short = 0
        Dim lcol As Integer = FlxGrdTPDO.HitTest(e.X, e.Y).Column
        Dim lRow As Integer = FlxGrdTPDO.HitTest(e.X, e.Y).Row

        If lRow = 0 Then
            e.Cancel = True
            Return
        Else
            lActiveCheckBox = lRow
        End If

        'Abfragen ob die Checkbox enabled ist
        If CType(DirectCast(buttonList(lActiveCheckBox - 1), AS_module.HostedControl).Cntrl, CheckBox).CheckState = CheckState.Checked Then
            With FlxGrdTPDO

                Select Case lcol
                    Case 1
                        If .GetCellCheck(lRow, lcol) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                            iActive = 0
                            .SetCellCheck(lRow, lcol, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                        Else
                            iActive = 1
                            .SetCellCheck(lRow, lcol, C1.Win.C1FlexGrid.CheckEnum.Checked)
                        End If
                        SetStyleforTelLen0(FlxGrdTPDO, 1, 5, lRow)
                        SetValue(Definitionen.sInOutChannel.lCANopenTPDOOn + lActiveCheckBox - 1, iActive, Handle.ToInt32())

                    Case 3
                        ' Editing starts by hand and the default mouse handling is cancelled,
                        ' because every column was made read-only except this one.
                        FlxGrdTPDO.StartEditing(lRow, lcol)
                        e.Cancel = True

                    Case Else
                        e.Cancel = True
                        Exit Sub
                End Select
            End With
        Else
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both grids and clears bFlxGrdOut whenever either grid loses focus.
    ''' </summary>
    Private Sub FlxGrdRPDO_LostFocus(sender As Object, e As EventArgs) Handles FlxGrdRPDO.LostFocus, FlxGrdTPDO.LostFocus
        bFlxGrdOut = False
    End Sub

#End Region
End Class
