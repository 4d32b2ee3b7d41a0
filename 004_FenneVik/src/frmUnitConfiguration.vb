' Edits a unit configuration bit mask and a serial date and number, and writes them back with
' SetValue when OK is pressed. Load wires up the indexed date text boxes, fills and labels the
' check-box grid, reads current values with GetUnitConfigValue, sizes the layout and locks editing
' without full access. Each grid option row holds a pair of mutually exclusive check boxes in
' columns 2 and 3. On OK, the column 3 states are packed into a low and a high 16-bit word. The
' text boxes share one key handler for stepping values and one validator that restores the last
' accepted text.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Friend Class frmUnitConfiguration
    Inherits System.Windows.Forms.Form
    ' ------------------------------------------------------------------------------------------------------------------
    ' Workfile:         frmUnitConfiguration.vb
    ' Date:             04.06.2015
    ' Original release: 4.0.1.4
    ' Release:          4.0.1.4
    ' Update:           04.06.2015 - Bootloader Dardanos - unit configuration must be selected before writing table ParameterLimits 
    '                                       in DB is possible
    ' ------------------------------------------------------------------------------------------------------------------
    Private bFormIsLoaded As Boolean = False
    ''' <summary>
    ''' Count of grid bits that are user-editable. Zero means the form has no unit-config part:
    ''' SetLanguageText leaves the grid unlabelled, SetUnitConfigValue skips the bit packing, and
    ''' FormResize shrinks the form to the serial frame. It must already be nonzero when
    ''' SetLanguageText runs during Load, or the grid texts are never filled. FormClosed resets it
    ''' to zero.
    ''' </summary>
    Private wNoOfBits As Short
    ''' <summary>
    ''' Bits 16 to 30 of the configuration, rebuilt from zero on every SetUnitConfigValue call and
    ''' written before the low word.
    ''' </summary>
    Private lUnitConfigHighValue As Integer
    ''' <summary>
    ''' Bits 0 to 15 of the configuration, rebuilt from zero on every SetUnitConfigValue call.
    ''' </summary>
    Private lUnitConfigLowValue As Integer
    ''' <summary>
    ''' Holds the first date box times 100 plus the second, e.g. "15" and "06" give 1506.
    ''' </summary>
    Private fSerialDate As Double
    Private fSerialNumber As Double
    ''' <summary>
    ''' Last accepted text per field: 0 and 1 for the two date boxes, 2 for the serial number. Leave
    ''' validation restores it on bad input. Escape in NumericKeyHandler restores it too, using the
    ''' text box's Tag as the index.
    ''' </summary>
    Private strLastValue(2) As String
    ''' <summary>
    ''' Set by AfterEdit and cleared by MouseClick. It tells the click handler whether the grid has
    ''' already toggled the clicked check box itself.
    ''' </summary>
    Private isChanged As Boolean = False

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' -------------------------------------------------------------------------------------------------------------
        ' Date:             11.02.2004
        ' Original release: 3.9
        ' -------------------------------------------------------------------------------------------------------------

        If Me.Visible = True Then
            ' Re-applied each time the form becomes visible, so F1 help always points at the
            ' current help file.
            HelpProvider1.HelpNamespace = sHelpFile
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------
        Close()

    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             30.04.2004
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------
        SetUnitConfigValue()
        ' SetUnitConfigValue may already have hidden the form when online. Close then disposes it
        ' after the values are written.
        Close()

    End Sub

    Private Sub frmUnitConfiguration_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------
        Dim i As Integer
        Dim oControl As TextBox = Nothing

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        i = 0
        ' Finds the date boxes by name, "_txtSerialDate_0", "_txtSerialDate_1" and so on, stopping
        ' at the first name not found. Each box is registered at its index in the txtSerialDate
        ' array and given its Enter, KeyDown and Leave handlers. These boxes have no Handles
        ' clauses, so without this loop they would get no select-all, key stepping or validation.
        Do
            oControl = CType(ReflectionInfo.GetControlByName("_txtSerialDate_" & CStr(i), Me), TextBox)
            If Not IsNothing(oControl) Then
                txtSerialDate.SetIndex(oControl, i)
                AddHandler oControl.Enter, AddressOf txtSerialDate_Enter
                AddHandler oControl.KeyDown, AddressOf txtSerialDate_KeyDown
                AddHandler oControl.Leave, AddressOf txtSerialDate_Leave
                i = i + 1
            Else
                Exit Do
            End If
        Loop

        ' InitFgUnitCheck must run before SetLanguageText so the check boxes exist whether or not
        ' the grid texts are filled. FormResize comes last so it measures the final captions and
        ' values.
        ConfigItem()
        InitFgUnitCheck()
        SetLanguageText()
        GetUnitConfigValue()

        FormResize()

        SetWinStartPos(Me)

        ' Without full access, only Cancel stays usable, so nothing can be written.
        If Not bFullAccess Then
            fgUnitConfig.Enabled = False
            fraSerien.Enabled = False
            cmdOk.Enabled = False
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        bFormIsLoaded = True

    End Sub

    Private Sub frmUnitConfiguration_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Form-level keys go to GlobalKeyHandler; the text boxes handle their own keys through
        ' NumericKeyHandler.
        GlobalKeyHandler(eventArgs, Me)

    End Sub

    ''' <summary>
    ''' Gives a single row its own style with a flat light-gray horizontal border. InitFgUnitConfig
    ''' uses it to draw the separator lines around each group of options.
    ''' </summary>
    Private Sub DrawHorizontalBorder(ByVal rowNumber As Short)

        With fgUnitConfig
            .Rows(rowNumber).StyleNew.Border.Direction = BorderDirEnum.Horizontal
            .Rows(rowNumber).StyleNew.Border.Color = Color.LightGray
            .Rows(rowNumber).StyleNew.Border.Style = BorderStyleEnum.Flat
        End With

    End Sub

    ''' <summary>
    ''' Puts unchecked check boxes into columns 2 and 3 of the 18 option rows. The rows in between
    ''' (0, 2, 11, 14, 16, 19, 21, 23, 25) keep no check box. SetUnitConfigValue relies on that
    ''' CheckEnum.None state to recognise and skip them. This runs even when wNoOfBits is zero.
    ''' </summary>
    Private Sub InitFgUnitCheck()
        Dim i As Short

        With fgUnitConfig
            For i = 2 To 3
                .SetCellCheck(1, i, CheckEnum.Unchecked)
                .SetCellCheck(3, i, CheckEnum.Unchecked)
                .SetCellCheck(4, i, CheckEnum.Unchecked)
                .SetCellCheck(5, i, CheckEnum.Unchecked)
                .SetCellCheck(6, i, CheckEnum.Unchecked)
                .SetCellCheck(7, i, CheckEnum.Unchecked)
                .SetCellCheck(8, i, CheckEnum.Unchecked)
                .SetCellCheck(9, i, CheckEnum.Unchecked)
                .SetCellCheck(10, i, CheckEnum.Unchecked)
                .SetCellCheck(12, i, CheckEnum.Unchecked)
                .SetCellCheck(13, i, CheckEnum.Unchecked)
                .SetCellCheck(15, i, CheckEnum.Unchecked)
                .SetCellCheck(17, i, CheckEnum.Unchecked)
                .SetCellCheck(18, i, CheckEnum.Unchecked)
                .SetCellCheck(20, i, CheckEnum.Unchecked)
                .SetCellCheck(22, i, CheckEnum.Unchecked)
                .SetCellCheck(24, i, CheckEnum.Unchecked)
                .SetCellCheck(26, i, CheckEnum.Unchecked)
            Next
        End With

    End Sub

    ''' <summary>
    ''' Lays out the grid as a table. Column 1 names each option, and columns 2 and 3 give the two
    ''' alternatives whose check boxes MouseClick keeps exclusive. Enter and Tab do nothing inside
    ''' the grid, and there is no selection highlight, so the check boxes alone show state.
    ''' </summary>
    Private Sub InitFgUnitConfig()
        Dim ftVr As FontStyle = FontStyle.Regular

        With fgUnitConfig
            .AllowMerging = AllowMergingEnum.Free
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
            .ShowSortPosition = ShowSortPositionEnum.None
            .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
            .HighLight = HighLightEnum.Never
            .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
            .KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.None
            .FocusRect = FocusRectEnum.None
            .Styles.EmptyArea.BackColor = System.Drawing.SystemColors.Control
            .Styles.EmptyArea.Border.Style = BorderStyleEnum.None
            .Cols(0).Width = 1
            .Cols(1).Width = 250
            .Cols(2).Width = 280
            .Cols(3).Width = 200
            ' Named styles are created only when missing, so calling this again reuses "new" and
            ' "newR" instead of adding duplicates.
            If .Styles("new") Is Nothing Then .Styles.Add("new")
            Dim csBorderVertical As C1.Win.C1FlexGrid.CellStyle = .Styles("new")
            With csBorderVertical
                .Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Vertical
                .Border.Color = Color.LightGray
                .Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            End With

            If .Styles("newR") Is Nothing Then .Styles.Add("newR")
            Dim csBorderBoth As C1.Win.C1FlexGrid.CellStyle = .Styles("newR")
            With csBorderBoth
                .Border.Direction = C1.Win.C1FlexGrid.BorderDirEnum.Both
                .Border.Color = Color.LightGray
                .Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            End With


            ' Groups are boxed by vertical borders at columns 0 and 3, with "newR" on the last row
            ' of each group. The empty spacer rows get only horizontal lines.
            DrawHorizontalBorder(0)
            .Item(1, 1) = sLanguage(596)
            .SetCellStyle(1, 0, csBorderVertical)
            .SetCellStyle(1, 3, csBorderBoth)
            DrawHorizontalBorder(1)
            DrawHorizontalBorder(2)

            Dim i As Short
            ' Rows 3 to 9 and then row 10 form one block of eight options.
            For i = 3 To 9
                .SetCellStyle(i, 0, csBorderVertical)
                .SetCellStyle(i, 3, csBorderVertical)
            Next

            .Item(3, 1) = sLanguage(600) & " 1"
            .Item(4, 1) = sLanguage(600) & " 2"
            .Item(5, 1) = sLanguage(600) & " 3"
            .Item(6, 1) = sLanguage(600) & " 4"
            .Item(7, 1) = sLanguage(600) & " 5"
            .Item(8, 1) = sLanguage(600) & " 6"
            .Item(9, 1) = sLanguage(600) & " 7"
            .Item(10, 1) = sLanguage(600) & " 8/9"
            .SetCellStyle(10, 0, csBorderVertical)
            .SetCellStyle(10, 3, csBorderBoth)
            DrawHorizontalBorder(10)
            DrawHorizontalBorder(11)
            .Item(12, 1) = sLanguage(598) & " 1"
            .Item(13, 1) = sLanguage(598) & " 2"
            .SetCellStyle(12, 0, csBorderVertical)
            .SetCellStyle(12, 3, csBorderVertical)
            .SetCellStyle(13, 0, csBorderVertical)
            .SetCellStyle(13, 3, csBorderBoth)
            DrawHorizontalBorder(13)
            DrawHorizontalBorder(14)
            .Item(15, 1) = sLanguage(597)
            .SetCellStyle(15, 0, csBorderVertical)
            .SetCellStyle(15, 3, csBorderBoth)
            DrawHorizontalBorder(15)
            DrawHorizontalBorder(16)
            .Item(17, 1) = sLanguage(329) & "-" & sLanguage(466) & " 1"
            .Item(18, 1) = sLanguage(329) & "-" & sLanguage(466) & " 2"
            .SetCellStyle(17, 0, csBorderVertical)
            .SetCellStyle(17, 3, csBorderVertical)
            .SetCellStyle(18, 0, csBorderVertical)
            .SetCellStyle(18, 3, csBorderBoth)
            DrawHorizontalBorder(18)
            DrawHorizontalBorder(19)
            .Item(20, 1) = sLanguage(604)
            .SetCellStyle(20, 0, csBorderVertical)
            .SetCellStyle(20, 3, csBorderBoth)
            DrawHorizontalBorder(20)
            DrawHorizontalBorder(21)
            .Item(22, 1) = sLanguage(1165)
            .SetCellStyle(22, 0, csBorderVertical)
            .SetCellStyle(22, 3, csBorderBoth)
            DrawHorizontalBorder(22)
            DrawHorizontalBorder(23)
            .Item(24, 1) = sLanguage(350)
            .SetCellStyle(24, 0, csBorderVertical)
            .SetCellStyle(24, 3, csBorderBoth)
            DrawHorizontalBorder(24)
            DrawHorizontalBorder(25)
            .Item(26, 1) = sLanguage(982) & " " & sLanguage(604)
            .SetCellStyle(26, 0, csBorderVertical)
            .SetCellStyle(26, 3, csBorderBoth)
            DrawHorizontalBorder(26)

            ' Column 2 holds the alternative that leaves the bit clear when chosen.
            .Item(1, 2) = "14 MHz"
            .Item(3, 2) = sLanguage(605)
            .Item(4, 2) = sLanguage(605)
            .Item(5, 2) = sLanguage(605)
            .Item(6, 2) = sLanguage(605)
            .Item(7, 2) = sLanguage(605)
            .Item(8, 2) = sLanguage(605)
            .Item(9, 2) = sLanguage(605)
            .Item(10, 2) = sLanguage(602)
            .Item(12, 2) = sLanguage(397)
            .Item(13, 2) = sLanguage(397)
            .Item(15, 2) = sLanguage(601) & " 12"
            .Item(17, 2) = sLanguage(603) & " " & sLanguage(604)
            .Item(18, 2) = sLanguage(603) & " " & sLanguage(604)
            .Item(20, 2) = "90 V " & sLanguage(604)
            .Item(22, 2) = sLanguage(1166)
            .Item(24, 2) = "12 " & sLanguage(350)
            .Item(26, 2) = sLanguage(1526)

            ' Column 3 holds the alternative whose check sets the matching bit in
            ' SetUnitConfigValue.
            .Item(1, 3) = "16 MHz"
            .Item(3, 3) = sLanguage(599)
            .Item(4, 3) = sLanguage(599)
            .Item(5, 3) = sLanguage(599)
            .Item(6, 3) = sLanguage(599)
            .Item(7, 3) = sLanguage(606)
            .Item(8, 3) = sLanguage(606)
            .Item(9, 3) = sLanguage(606)
            .Item(10, 3) = sLanguage(316)
            .Item(12, 3) = sLanguage(396)
            .Item(13, 3) = sLanguage(396)
            .Item(15, 3) = sLanguage(597)
            .Item(17, 3) = sLanguage(329) & "-" & sLanguage(466)
            .Item(18, 3) = sLanguage(329) & "-" & sLanguage(466)
            .Item(20, 3) = "24 V " & sLanguage(604)
            .Item(22, 3) = sLanguage(1167)
            .Item(24, 3) = "20 " & sLanguage(350)
            .Item(26, 3) = sLanguage(1525)

        End With
    End Sub

    ''' <summary>
    ''' Sets captions from the sLanguage table. The grid is only labelled for the "Bootloader
    ''' Dardanos (MVC 01)" system name and a nonzero wNoOfBits. Other names leave the grid with bare
    ''' check boxes.
    ''' </summary>
    Sub SetLanguageText()
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------

        SetFormFont(Me, "")
        Me.Text = sLanguage(607)
        cmdOk.Text = sLanguage(51)
        cmdCancel.Text = sLanguage(53)

        lblSerialNumber.Text = sLanguage(685)
        lblSerialDate.Text = sLanguage(684)

        If wNoOfBits <> 0 Then
            If sProperties.sSystemName = "Bootloader Dardanos (MVC 01)" Then
                Call InitFgUnitConfig()
            ElseIf sProperties.sSystemName = "Bootloader Helenos" Then
                ' Keine Daten vorhanden
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any status other than eParamsChanged closes the dialog. A plain parameter change keeps it
    ''' open.
    ''' </summary>
    Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------
        If eStatus <> Kommunikation.eCommStatus.eParamsChanged Then
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Walks bits 0 to 30 and grid rows in step. wFramePos starts at row 0, which has no check box,
    ''' so bit 0 reads row 1. Each bit skips at most one check-box-less row before reading column 3.
    ''' The trace is: bits 1 to 8 read rows 3 to 10, bits 9 and 10 read rows 12 and 13, and bit 11
    ''' reads row 15. Bits 12 and 13 read rows 17 and 18, and bits 14 to 17 read rows 20, 22, 24 and
    ''' 26. Bit 31 is never set.
    ''' </summary>
    Private Sub SetUnitConfigValue()
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             30.04.2004
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------
        Dim wBit As Short
        Dim wFramePos As Short

        lUnitConfigHighValue = 0
        lUnitConfigLowValue = 0
        wFramePos = 0
        If wNoOfBits <> 0 Then
            For wBit = 0 To 30
                ' Bits at or above wNoOfBits are forced to 1. For example, with wNoOfBits = 18 and
                ' only row 1 checked in column 3, low becomes 1. High becomes 2^2 + ... + 2^14 =
                ' 32764, because bits 18 to 30 land in high bits 2 to 14.
                If wBit < wNoOfBits Then
                    ' max. nur anzahl Bits aus wNoOfBits schreiben
                    If fgUnitConfig.GetCellCheck(wFramePos, 3) = CheckEnum.None Then
                        wFramePos = wFramePos + 1
                    End If
                    ' Bits 0 to 15 go into the low word, and bits 16 to 30 go into the high word
                    ' shifted down by 16.
                    If wBit < 16 Then
                        If fgUnitConfig.GetCellCheck(wFramePos, 3) = CheckEnum.Checked Then
                            lUnitConfigLowValue = lUnitConfigLowValue + 2 ^ wBit
                        End If
                    Else
                        If fgUnitConfig.GetCellCheck(wFramePos, 3) = CheckEnum.Checked Then
                            lUnitConfigHighValue = lUnitConfigHighValue + 2 ^ (wBit - 16)
                        End If
                    End If
                Else
                    ' Wert der nicht angezeigt wird, trotzdem der Indexpos 
                    ' entsprechend schreiben
                    If wBit < 16 Then
                        lUnitConfigLowValue = lUnitConfigLowValue + 2 ^ wBit
                    Else
                        lUnitConfigHighValue = lUnitConfigHighValue + 2 ^ (wBit - 16)
                    End If
                End If
                wFramePos = wFramePos + 1

            Next wBit

            Call SetValue(1847, lUnitConfigHighValue, Me.Handle.ToInt32)
            Call SetValue(1848, lUnitConfigLowValue, Me.Handle.ToInt32)

        End If

        ' The serial fields are written even when there are no configuration bits.
        fSerialDate = CInt(txtSerialDate(0).Text) * 100 + CInt(txtSerialDate(1).Text)
        fSerialNumber = CInt(txtSerialNumber.Text)

        Call SetValue(1844, fSerialDate, Me.Handle.ToInt32)
        Call SetValue(1845, fSerialNumber, Me.Handle.ToInt32)

        ' Only online, the form is hidden and the user is asked whether to save. A return value of
        ' 6 calls SaveParameter(True). Offline, the values are only passed to SetValue.
        If bOnline Then
            Visible = False
            If NORROLIXMsgBox(sLanguage(82), 52, sLanguage(80), -1) = 6 Then
                Call SaveParameter(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Grows text boxes and buttons until their current text fits, never shrinking them. It then
    ''' places the two date boxes side by side right of their label and the serial number box under
    ''' the first. The form height comes from the serial frame, the button frame and the grid.
    ''' </summary>
    Private Sub FormResize()
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------
        Dim maxHeight As Integer
        Dim maxWidth As Integer


        ' Breite und Hoehe SerialDate-Textbox auf groessten Wert setzen
        If txtSerialDate(0).Width < TextWidth(txtSerialDate(0).Text, txtSerialDate(0)) Then
            txtSerialDate(0).Width = TextWidth(txtSerialDate(0).Text, txtSerialDate(0))
        End If
        If txtSerialDate(1).Width < TextWidth(txtSerialDate(1).Text, txtSerialDate(1)) Then
            txtSerialDate(1).Width = TextWidth(txtSerialDate(1).Text, txtSerialDate(1))
        End If

        ' Breite und Hoehe txtSerialNumber auf groessten Wert setzen
        If txtSerialNumber.Width < TextWidth(txtSerialNumber.Text, txtSerialNumber) Then
            txtSerialNumber.Width = TextWidth(txtSerialNumber.Text, txtSerialNumber)
        End If

        ' Objekte platzieren und Rahmen verkleinern
        txtSerialDate(0).Left = fraSerien.Left + lblSerialDate.Width + 2
        txtSerialDate(1).Left = txtSerialDate(0).Left + txtSerialDate(0).Width + 2
        fraSerien.Width = lblSerialDate.Width + txtSerialNumber.Width + lblSerialDate.Left + fraSerien.Left

        ' Objekte platzieren und Rahmen verkleinern
        txtSerialNumber.Left = txtSerialDate(0).Left
        txtSerialNumber.Top = txtSerialDate(0).Top + txtSerialDate(0).Height + 5
        lblSerialNumber.Top = lblSerialDate.Top + lblSerialDate.Height + 2
        fraSerien.Height = lblSerialDate.Height + lblSerialNumber.Height + 30

        ' Textbreite und Hoehe in Buttons auf maximal einstellen
        If cmdOk.Width < TextWidth(cmdOk.Text, cmdOk) Then
            cmdOk.Width = TextWidth(cmdOk.Text, cmdOk) + 30
        End If
        If cmdOk.Height < TextHeight(cmdOk.Text, Me) Then
            cmdOk.Height = TextHeight(cmdOk.Text, Me) + 5
        End If
        If cmdCancel.Width < TextWidth(cmdCancel.Text, cmdCancel) Then
            cmdCancel.Width = TextWidth(cmdCancel.Text, cmdCancel) + 15
        End If
        If cmdCancel.Height < TextHeight(cmdCancel.Text, Me) Then
            cmdCancel.Height = TextHeight(cmdCancel.Text, Me) + 5
        End If

        cmdCancel.Top = cmdOk.Top
        ' The Cancel position depends only on the OK width, which keeps both buttons packed inside
        ' fraButtons.
        cmdCancel.Left = cmdOk.Width + 11

        fraButtons.Height = Math.Max(cmdCancel.Height, cmdOk.Height) + 10
        fraButtons.Width = cmdCancel.Width + cmdOk.Width + 10

        Me.Height = fraSerien.Height + fraButtons.Height + fgUnitConfig.Height + 25

        ' fgUnitConfig Breite und Hoehe bestimmen 
        ' Object aussen platzieren und Rahmen verkleinern bzw. vergroessern
        fraButtons.Left = fgUnitConfig.Left + fgUnitConfig.Width - fraButtons.Width

        ' Es gibt keine Unitconfig-Parameter
        If wNoOfBits = 0 Then
            fraSerien.Top = 0
            fraSerien.Left = 5
            Me.Width = fraSerien.Width + fraSerien.Left * 3
            Me.Height = fraSerien.Height + fraButtons.Height + 25
            fraButtons.Top = fraSerien.Height
            fraButtons.Left = (Me.Width - fraButtons.Width) / 2
        End If
    End Sub

    Private Sub frmUnitConfiguration_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Leaves the field at zero after closing, so later checks on it see no configuration bits
        ' until it is set again.
        wNoOfBits = 0
    End Sub

    Private Sub txtSerialDate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Textfeld selektieren
        Dim index As Short = txtSerialDate.GetIndex(CType(eventSender, TextBox))
        ' Deferred with BeginInvoke so the select-all runs after the focus change has finished and
        ' is not cancelled by it.
        Me.BeginInvoke(New Action(Sub() SelectAllText(txtSerialDate(index))))
    End Sub

    Private Sub txtSerialDate_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs)
        Dim index As Short = txtSerialDate.GetIndex(CType(eventSender, TextBox))
        ' Alle Ziffern eingeben
        If index = 0 Then
            NumericKeyHandler(txtSerialDate(index), eventArgs, 0, 99, 2)
        Else
            NumericKeyHandler(txtSerialDate(index), eventArgs, 1, 12, 2)
        End If
    End Sub

    ''' <summary>
    ''' On a valid value, the padded text becomes the new fallback. On an invalid value, CheckValue
    ''' has already refocused and selected the box, and the old accepted text is put back.
    ''' </summary>
    Private Sub txtSerialDate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Select Case txtSerialDate.GetIndex(CType(eventSender, TextBox))
            Case 0
                If CheckValue(txtSerialDate(0), 0, 99) Then
                    strLastValue(0) = txtSerialDate(0).Text
                Else
                    txtSerialDate(0).Text = strLastValue(0)
                End If
            Case 1
                If CheckValue(txtSerialDate(1), 1, 12) Then
                    strLastValue(1) = txtSerialDate(1).Text
                Else
                    txtSerialDate(1).Text = strLastValue(1)
                End If
        End Select
    End Sub

    Private Sub txtSerialNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialNumber.Enter
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------

        ' Textfeld selektieren
        Me.BeginInvoke(New Action(Sub() SelectAllText(txtSerialNumber)))
    End Sub

    Private Sub txtSerialNumber_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtSerialNumber.KeyDown
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------

        ' Alle Ziffern eingeben
        NumericKeyHandler(txtSerialNumber, eventArgs, 0, 65535, 5)

    End Sub

    Private Sub txtSerialNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSerialNumber.Leave
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------
        If CheckValue(txtSerialNumber, 0, 65535) Then
            strLastValue(2) = txtSerialNumber.Text
        Else
            txtSerialNumber.Text = strLastValue(2)
        End If

    End Sub

    ''' <summary>
    ''' Down steps the value up and Up steps it down. Ctrl gives steps of 100 and Shift steps of 10,
    ''' both clamped at the range edge. A plain step wraps around. Non-numeric text jumps to lMin on
    ''' Down and to lMax on Up. Results are filled with "0" to wLen characters and fully selected.
    ''' </summary>
    Private Sub NumericKeyHandler(ByRef oTextBox As TextBox, ByVal e As System.Windows.Forms.KeyEventArgs, ByVal lMin As Integer, ByVal lMax As Integer, ByVal wLen As Short)
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------

        Dim lValue As Integer

        Application.DoEvents()
        With oTextBox
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Down
                    If IsNumeric(.Text) Then
                        lValue = .Text
                        If e.Control Then
                            ' For example, on the serial number, 65500 plus Ctrl+Down gives 65600,
                            ' which is not below 65535, so the text becomes 65535.
                            If (lValue + 100) < lMax Then
                                .Text = StringFillUp(lValue + 100, "0", wLen)
                            Else
                                .Text = StringFillUp(lMax, "0", wLen)
                            End If
                        ElseIf e.Shift Then
                            If (lValue + 10) < lMax Then
                                .Text = StringFillUp(lValue + 10, "0", wLen)
                            Else
                                .Text = StringFillUp(lMax, "0", wLen)
                            End If
                        Else
                            ' Plain Down wraps, e.g. month 12 becomes 01, while 11 becomes 12.
                            If lValue < lMax Then
                                .Text = StringFillUp(lValue + 1, "0", wLen)
                            Else
                                .Text = StringFillUp(lMin, "0", wLen)
                            End If
                        End If
                    Else
                        .Text = StringFillUp(lMin, "0", wLen)
                    End If
                    .SelectionStart = 0
                    .SelectionLength = wLen
                Case System.Windows.Forms.Keys.Up
                    If IsNumeric(.Text) Then
                        lValue = .Text
                        If e.Control Then
                            If (lValue - 100) > lMin Then
                                .Text = StringFillUp(lValue - 100, "0", wLen)
                            Else
                                .Text = StringFillUp(lMin, "0", wLen)
                            End If
                        ElseIf e.Shift Then
                            If (lValue - 10) > lMin Then
                                .Text = StringFillUp(lValue - 10, "0", wLen)
                            Else
                                .Text = StringFillUp(lMin, "0", wLen)
                            End If
                        Else
                            ' Plain Up wraps the other way, e.g. month 01 becomes 12.
                            If lValue > lMin Then
                                .Text = StringFillUp(CInt(.Text) - 1, "0", wLen)
                            Else
                                .Text = StringFillUp(lMax, "0", wLen)
                            End If
                        End If
                    Else
                        .Text = StringFillUp(lMax, "0", wLen)
                    End If

                    System.Windows.Forms.Application.DoEvents()
                    SendKeys.Send("{END}")
                    .SelectionStart = 0
                    .SelectionLength = wLen
                Case System.Windows.Forms.Keys.Escape
                    System.Windows.Forms.Application.DoEvents()
                    ' Escape restores the last accepted text, picked by the box's Tag.
                    oTextBox.Text = strLastValue(oTextBox.Tag)
                    .SelectionStart = 0
                    .SelectionLength = Len(.Text)
                ' Enter moves focus like Tab, and Shift+Enter like Shift+Tab. The Leave validation
                ' then runs on the box being left.
                Case System.Windows.Forms.Keys.Return
                    If e.Shift Then
                        System.Windows.Forms.SendKeys.Send("+{TAB}")
                    Else
                        System.Windows.Forms.SendKeys.Send("{TAB}")
                    End If
                    System.Windows.Forms.Application.DoEvents()
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Returns True only for numeric text whose Integer value lies in lMin to lMax. The accepted
    ''' text is then filled with "0" to the digit count of lMax, e.g. 2 for 12 and 5 for 65535. On
    ''' failure the text is selected and focus is taken back, so the caller can restore the old
    ''' value in place.
    ''' </summary>
    Private Function CheckValue(ByRef oControl As System.Windows.Forms.TextBox, ByVal lMin As Integer, ByVal lMax As Integer) As Boolean
        ' ------------------------------------------------------------------------------------------------------------------
        ' Date:             29.12.2003
        ' Original release: 3.9
        ' ------------------------------------------------------------------------------------------------------------------
        Dim lValue As Integer
        ' A conversion error from CInt does not abort here. It is caught by the Err.Number test
        ' below and treated as invalid input.
        On Error Resume Next
        CheckValue = False

        With oControl
            If Not IsNumeric(.Text) Then
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
                Exit Function
            End If
            lValue = CInt(.Text)
            If Err.Number <> 0 Or lValue < lMin Or lValue > lMax Then
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
                .Focus()
                Exit Function
            End If
            CheckValue = True
            .Text = StringFillUp(.Text, "0", Len(CStr(lMax)))

        End With

    End Function

    ''' <summary>
    ''' AfterEdit fires when the grid itself toggled a check box. This tells the following click
    ''' that the clicked cell already has its new state.
    ''' </summary>
    Private Sub fgUnitConfig_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgUnitConfig.AfterEdit
        isChanged = True

    End Sub

    ''' <summary>
    ''' Keeps columns 2 and 3 of a row opposite. Clicking column 2 mirrors into column 3, and any
    ''' other column mirrors into column 2. Clicks on header space, on labels or on rows without
    ''' check boxes change nothing, because their state is CheckEnum.None.
    ''' </summary>
    Private Sub fgUnitConfig_MouseClick(sender As Object, e As MouseEventArgs) Handles fgUnitConfig.MouseClick
        Dim hti As HitTestInfo = fgUnitConfig.HitTest
        If hti.Row = -1 Then Exit Sub
        ' After the grid's own toggle, only the partner cell is set to the inverse. For example,
        ' column 3 now Checked makes column 2 Unchecked.
        If isChanged Then
            If fgUnitConfig.GetCellCheck(hti.Row, hti.Column) = CheckEnum.Checked Then
                fgUnitConfig.SetCellCheck(hti.Row, IIf(hti.Column = 2, 3, 2), CheckEnum.Unchecked)
                isChanged = False
            ElseIf fgUnitConfig.GetCellCheck(hti.Row, hti.Column) = CheckEnum.Unchecked Then
                fgUnitConfig.SetCellCheck(hti.Row, IIf(hti.Column = 2, 3, 2), CheckEnum.Checked)
                isChanged = False
            End If
        Else
            ' Without a grid toggle, the clicked cell is flipped here and the partner gets the
            ' opposite state, giving the same result as the path above.
            If fgUnitConfig.GetCellCheck(hti.Row, hti.Column) = CheckEnum.Checked Then
                fgUnitConfig.SetCellCheck(hti.Row, hti.Column, CheckEnum.Unchecked)
                fgUnitConfig.SetCellCheck(hti.Row, IIf(hti.Column = 2, 3, 2), CheckEnum.Checked)
            ElseIf fgUnitConfig.GetCellCheck(hti.Row, hti.Column) = CheckEnum.Unchecked Then
                fgUnitConfig.SetCellCheck(hti.Row, hti.Column, CheckEnum.Checked)
                fgUnitConfig.SetCellCheck(hti.Row, IIf(hti.Column = 2, 3, 2), CheckEnum.Unchecked)
            End If
        End If


    End Sub
End Class
