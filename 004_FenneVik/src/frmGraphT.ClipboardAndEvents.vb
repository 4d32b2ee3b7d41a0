' Serves the time graph form's two parameter grids (FlxParams and FlxParams2) and its events
' strip. It handles a grid context menu (copy, select all, delete, paste from sListBuffer), file
' drops onto the graph area and drops of number lists onto the grids. MakeContextMenuList must run
' before cmGrid is shown, because it sets the items and stores the grid in cmGrid.Tag for the
' click handlers. Delete, paste and drop hand each value to NewGraphNumber or NewIndicateNumber
' through the shared fields lNewNumber and wNewIndex, which are set before every call.
' InitEventsScroll builds an event checklist whose SelectionChanged handler filters
' sEventTimeReserve into sEventTime, and the events tooltip and the left/right event buttons read
' that array.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.IO
Imports System.Math
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports C1.C1Preview
Imports C1.Win.C1Chart
Imports C1.Win.C1FlexGrid
Imports HwParameters

Partial Friend Class frmGraphT
  Inherits BasicForm

  ''' <summary>
  ''' Builds one tab-separated line per selected row and skips rows whose Number cell is Nothing.
  ''' The Name column is padded to 20 characters, FlxParams adds Min and Max, and every line ends
  ''' with a trailing tab before the newline. For example, Number 12 with Name "Speed" gives "12", a
  ''' tab, "Speed" and 15 spaces.
  ''' </summary>
  Private Sub CopyToClipboard(ByVal oGrid As C1FlexGrid)
    Dim oClipboardText As New StringBuilder
    Dim sLine As String = ""


    For Each zeile As C1.Win.C1FlexGrid.Row In oGrid.Rows.Selected
      With zeile
        If oGrid(.Index, "Number") Is Nothing Then Continue For

        sLine = oGrid(.Index, "Number") & vbTab
        ' Math.Max keeps the padding at zero for names of 20 or more characters, so a long name is
        ' never cut.
        sLine &= oGrid(.Index, "Name") & Space(Math.Max(0, 20 - oGrid(.Index, "Name").ToString.Length)) & vbTab
        If oGrid.Name = "FlxParams" Then
          sLine &= oGrid(.Index, "Min") & vbTab
          sLine &= oGrid(.Index, "Max") & vbTab
        End If
        sLine &= oGrid(.Index, "Value") & vbTab
        sLine &= oGrid(.Index, "Unit") & vbTab

        oClipboardText.AppendLine(sLine)
      End With
    Next

    ' The clipboard is replaced only when at least one line was appended, so with no qualifying
    ' rows it keeps its previous content.
    If oClipboardText.Length > 1 Then
      My.Computer.Clipboard.Clear()
      My.Computer.Clipboard.SetText(oClipboardText.ToString)
      oClipboardText = Nothing
    End If

  End Sub


  Private Sub MenuItemCopy_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles MenuItemCopy.Click
    ' Uses the grid the context menu was opened on; Mono leaves SourceControl empty after
    ' Show(grid, point), so the grid MakeContextMenuList kept in Tag stands in. IIf evaluates both
    ' arguments.
    Dim oFlxGrid As C1FlexGrid = IIf(cmGrid.SourceControl Is Nothing, cmGrid.Tag, cmGrid.SourceControl)

    CopyToClipboard(oFlxGrid)
  End Sub


  ''' <summary>
  ''' Starts after row 0, the same first row that the other row loops here skip, so that row is
  ''' never selected.
  ''' </summary>
  Private Sub MenuItemSelectAll_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) Handles MenuItemSelectAll.Click
    Dim oFlxGrid As C1FlexGrid = IIf(cmGrid.SourceControl Is Nothing, cmGrid.Tag, cmGrid.SourceControl)

    For Each zeile As C1.Win.C1FlexGrid.Row In oFlxGrid.Rows
      If zeile.Index > 0 Then
        zeile.Selected = True
      End If
    Next
  End Sub


  ''' <summary>
  ''' Resets every item to hidden and disabled, then shows only what the grid's state allows. The
  ''' Cut item is never enabled here.
  ''' </summary>
  Private Sub MakeContextMenuList(ByRef sObj As C1FlexGrid)

    Dim wIndex As Integer
    Dim bMyRowSelected As Boolean = False
    Dim bFirstEmptyRow As Boolean = False

    'clear menu
    'Menu Items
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
    ' Keeps the grid for the click handlers, which use it when cmGrid.SourceControl is Nothing.
    cmGrid.Tag = sObj

    'the first empty row
    With sObj
      ' Stops at the first numbered row that is selected. bFirstEmptyRow ends up True when any
      ' numbered row before that one is unselected, so it also covers grids where no numbered row
      ' is selected at all.
      For wIndex = 1 To .Rows.Count - 1
        If Not .Rows(wIndex)("Number") Is Nothing Then

          If .Rows(wIndex).Selected Then
            bMyRowSelected = True
            Exit For
          Else
            bFirstEmptyRow = True
          End If
        End If
      Next
    End With

    ' Paste is offered only when sListBuffer holds text, and on FlxParams only while recorder data
    ' is not shown. FlxParams2 has no such condition.
    If sListBuffer <> "" Then
      If (sObj.Name = "FlxParams" And bRecorderDataShow = False) Or sObj.Name = "FlxParams2" Then
        MenuItemPaste.Visible = True
        MenuItemPaste.Enabled = True
      End If
    End If

    If bMyRowSelected Then
      MenuItemCopy.Enabled = True
      MenuItemSelectAll.Enabled = True
      ' This makes Paste visible but leaves it disabled unless the buffer check above enabled it,
      ' so it can appear greyed out.
      MenuItemPaste.Visible = True
      MenuItemDel.Enabled = True

      MenuItemCopy.Visible = True
      MenuItemSelectAll.Visible = True
      MenuItemDel.Visible = True

      ToolStripSeparator1.Visible = True
      ToolStripSeparator2.Visible = True
    Else
      ' When no numbered row is selected but numbered rows exist, Select All is the only item
      ' offered.
      If bFirstEmptyRow = True Then
        MenuItemSelectAll.Visible = True
        MenuItemSelectAll.Enabled = True
      Else
      End If
    End If
  End Sub


  ''' <summary>
  ''' Passes number 0 for every selected numbered row, one row at a time, with the row index in
  ''' wNewIndex. The loop's upper bound is evaluated once, when the loop starts.
  ''' </summary>
  Private Sub MenuItemDel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles MenuItemDel.Click
    Dim oFlxGrid As C1FlexGrid = IIf(cmGrid.SourceControl Is Nothing, cmGrid.Tag, cmGrid.SourceControl)
    Dim wIndex As Integer

    With oFlxGrid
      For wIndex = 1 To .Rows.Count - 1
        If Not .Rows(wIndex)("Number") Is Nothing Then
          If .Rows(wIndex).Selected Then
            lNewNumber = 0
            wNewIndex = wIndex

            If oFlxGrid.Name = "FlxParams" Then
              NewGraphNumber(True)
            ElseIf oFlxGrid.Name = "FlxParams2" Then
              NewIndicateNumber(True)
            End If
          End If
        End If
      Next
    End With

  End Sub

  Private Sub MenuItemPaste_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) Handles MenuItemPaste.Click
    Dim oFlxGrid As C1FlexGrid = IIf(cmGrid.SourceControl Is Nothing, cmGrid.Tag, cmGrid.SourceControl)
    Dim wRow As Integer = oFlxGrid.Row
    Dim wZeile As Integer
    Dim wCount As Integer

    If bRecorderDataShow = True And oFlxGrid.Name = "FlxParams" Then Exit Sub   '08.03.2021

    ' RemoveEmptyEntries drops blank lines, including the one after a trailing CRLF. An empty
    ' buffer yields an empty array, so UBound is -1 and the next line exits.
    Dim sLines() As String = sListBuffer.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
    If UBound(sLines) < 0 Then Exit Sub
    wCount = 1

    ' Rows beyond wMaxGraph are never written, so surplus buffer lines are dropped. CInt throws on
    ' a line that is not numeric.
    For wZeile = wRow + 1 To wMaxGraph
      If wCount > UBound(sLines) Then Exit For
      lNewNumber = CInt(sLines(wCount))
      wNewIndex = wZeile
      If oFlxGrid.Name = "FlxParams" Then
        NewGraphNumber(False)
      ElseIf oFlxGrid.Name = "FlxParams2" Then
        NewIndicateNumber(False)
      End If

      wCount += 1
    Next
    lNewNumber = CInt(sLines(0))
    wNewIndex = wRow
    If oFlxGrid.Name = "FlxParams" Then
      NewGraphNumber(True)
    ElseIf oFlxGrid.Name = "FlxParams2" Then
      NewIndicateNumber(True)
    End If
  End Sub

  ''' <summary>
  ''' bGraphGotFocus follows the focus state of picGraph2.
  ''' </summary>
  Private Sub picGraph2_LostFocus(sender As Object, e As EventArgs) Handles picGraph2.LostFocus
    bGraphGotFocus = False

  End Sub

  Private Sub picGraph2_GotFocus(sender As Object, e As EventArgs) Handles picGraph2.GotFocus
    bGraphGotFocus = True
  End Sub

  ''' <summary>
  ''' Only Explorer file drops get the Copy effect. With None, the DragDrop handlers below are not
  ''' raised.
  ''' </summary>
  Private Sub Params_DragEnter(ByVal sender As Object,
                                ByVal e As System.Windows.Forms.DragEventArgs) Handles picGraph2.DragEnter, picScalaX.DragEnter, Me.DragEnter, picScalaY.DragEnter
    'Fügt Files von Windows Explorer ein
    'Cursor ändern, um Drag zu erlauben
    If e.Data.GetDataPresent(DataFormats.FileDrop) Then
      e.Effect = DragDropEffects.Copy
    Else
      e.Effect = DragDropEffects.None
    End If
  End Sub

  Private Sub Params_DragDrop(ByVal sender As Object,
                                ByVal e As System.Windows.Forms.DragEventArgs) Handles picGraph2.DragDrop, picScalaX.DragDrop, Me.DragDrop, picScalaY.DragDrop
    FileDrop(e)
  End Sub

  ''' <summary>
  ''' The grids accept only text drops, which FlxParams_DragDrop reads as a list of numbers.
  ''' </summary>
  Private Sub FlxParams_DragEnter(ByVal sender As Object,
                                         ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParams.DragEnter, FlxParams2.DragEnter
    If e.Data.GetDataPresent(DataFormats.Text) Then
      e.Effect = DragDropEffects.Copy
    Else
      e.Effect = DragDropEffects.None
    End If
  End Sub

  ''' <summary>
  ''' Writes consecutive numeric lines from the dropped text into rows starting at the row under the
  ''' cursor, and stops at the first line that is not numeric. For example, "12", "34" and a
  ''' trailing CRLF dropped on row 2 put 12 in row 2 and 34 in row 3, then the empty last entry ends
  ''' the loop with wCount = 2.
  ''' </summary>
  Private Sub FlxParams_DragDrop(ByVal sender As Object,
                                         ByVal e As System.Windows.Forms.DragEventArgs) Handles FlxParams.DragDrop, FlxParams2.DragDrop
    Dim sGrid As C1FlexGrid = CType(sender, C1FlexGrid)
    ' DragEventArgs reports screen coordinates, so the point is converted to the grid's client
    ' area before the hit test.
    Dim pDrop As Point = sGrid.PointToClient(New Point(e.X, e.Y))
    Dim Row As Integer = sGrid.HitTest(pDrop.X, pDrop.Y).Row
    Dim wZeile As Integer
    Dim wCount As Integer
    Dim sText As String = e.Data.GetData(DataFormats.Text, True)

    ' A drop on the header row (0) or outside any row (-1) starts at the first data row.
    If Row <= 0 Then Row = 1
    If bRecorderDataShow = True And sGrid.Name = "FlxParams" Then Exit Sub   '08.03.2021

    ' Split keeps empty entries here, so a blank line ends the list. IsNumeric accepts decimals,
    ' and CInt then rounds them, so "2.5" becomes 2.
    Dim sLines() As String = Split(sText, vbCrLf)
    wCount = 0
    For wZeile = Row To wMaxGraph
      If wCount > sLines.GetUpperBound(0) Then Exit For
      If IsNumeric(sLines(wCount)) Then
        lNewNumber = CInt(sLines(wCount))
        wNewIndex = wZeile
        If sGrid.Name = "FlxParams" Then
          NewGraphNumber(False)
        ElseIf sGrid.Name = "FlxParams2" Then
          NewIndicateNumber(False)
        End If

        wCount += 1
      Else
        Exit For
      End If
    Next

    ' The set is rebuilt only when at least one number was placed and bOnline is set, and on
    ' FlxParams only when recorder data is not shown. CheckAllRows runs whenever the method gets
    ' past the recorder check.
    If sGrid.Name = "FlxParams" Then
      If wCount > 0 And bOnline And Not bRecorderDataShow Then MakeGraphSet()
    ElseIf sGrid.Name = "FlxParams2" Then
      If wCount > 0 And bOnline Then MakeParamSet()
    End If

    CheckAllRows()

  End Sub

  Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdLock.Click
    LockWindow()
  End Sub

  ''' <summary>
  ''' Loads the curve file only if it exists, filling entry 5 of sFileDlg with its path and name
  ''' before LoadCurveParams runs. It then applies the time base by sending an Enter key press to
  ''' the text box's own handler, clears the graph and sets the record flag. Any exception is
  ''' written to the console, and bEcuTestRecordGraphT stays unset if a step before it throws.
  ''' </summary>
  Public Sub EcuTestGetGraph()

    Try
      If File.Exists(sEcuTestGraph.sCurveFile) Then
        sFileDlg(5).sPath = Files.GetPath(sEcuTestGraph.sCurveFile)
        sFileDlg(5).sFileName = Files.GetFilename(sEcuTestGraph.sCurveFile)
        LoadCurveParams()
      End If

      txtTimeBase.Text = CStr(sEcuTestGraph.wTimeBase)
      txtTimeBase_KeyPress(txtTimeBase, New Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))

      ClearGraph()

      bEcuTestRecordGraphT = True
    Catch ex As Exception
      Console.WriteLine(ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' The caption is chosen from hLockClient after LockUnlockWindow returns: text 1520 when the
  ''' handle is nonzero, text 1521 when it is zero.
  ''' </summary>
  Private Sub LockWindow()

    LockUnlockWindow(Me, hLockClient, "CurveT")
    If hLockClient <> 0 Then
      Me.cmdLock.Text = sLanguage(1520)
    Else
      Me.cmdLock.Text = sLanguage(1521)
    End If
  End Sub


  ''' <summary>
  ''' Gives the cell editor an empty ContextMenu, which replaces the text box's default edit menu,
  ''' and keeps its text black.
  ''' </summary>
  Private Sub FlxParams_SetupEditor(ByVal sender As Object,  _
                                    ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles FlxParams.SetupEditor, FlxParams2.SetupEditor
    Dim sGrid As C1FlexGrid = CType(sender, C1FlexGrid)

    With CType(sGrid.Editor, TextBox)
      .ContextMenu = New ContextMenu
      .ForeColor = Color.Black
    End With

  End Sub

  ''' <summary>
  ''' Renders the graph through a hidden C1Chart that GrafIntoC1Chart fills. RenderReport receives a
  ''' new PrinterSettings, so the default printer settings apply.
  ''' </summary>
  Private Sub MakeReport(ByRef oPrnDoc As C1PrintDocument, _
                               ByRef wPrintType As RecorderPrintType)

    Dim oC1Chart As New C1.Win.C1Chart.C1Chart

    oC1Chart.Visible = False
    oC1Chart.Repaint = True
    GrafIntoC1Chart(oC1Chart)
    RenderReport(New PrinterSettings, oPrnDoc, oC1Chart, wPrintType)

  End Sub

  ''' <summary>
  ''' Suspends painting of the window with LockWindowUpdate while it lays out the events strip, and
  ''' releases it with 0 at the end. The checklist dropdown is rebuilt only when bInitEvenstPanel is
  ''' True, while the layout part always runs. ResizeMainWindow runs only if picScalaX ended with a
  ''' different height than on entry.
  ''' </summary>
  Private Sub InitEventsScroll(Optional bInitEvenstPanel As Boolean = True)
    Dim iHeight As Integer = picScalaX.Height

    LockWindowUpdate(Me.Handle.ToInt32)

    If bShowEvents Then

      'second line for events 
      If bInitEvenstPanel Then
        'add list with events to combobox
        picHScrollGraph.Visible = True
        fraEvents.Visible = True
        lblEvents.Visible = True
        Dim DropDown As New C1.Win.C1Input.DropDownForm()
        Dim chkList As New C1.Win.TreeView.C1CheckList

        AddHandler chkList.SelectionChanged, AddressOf chkList_SelectionChanged

        DropDown.Controls.Add(chkList)
        chkList.Dock = DockStyle.Fill
        chkList.ShowSelectAll = True

        ' Making the selected style equal to the default hides the highlight, so only the check
        ' marks show state.
        chkList.Styles.Selected.BackColor = chkList.Styles.Default.BackColor
        chkList.Styles.Selected.ForeColor = chkList.Styles.Default.ForeColor
        'Seperate the unique events and add the same to treecombobox/checklist
        ' for Seperating unique events and strip of time  which is split with seperator
        Dim sEvents() As String = (From x In sEventTime Select x.sEventParam).Distinct.ToArray
        Dim wordList() As String = Nothing
        Dim Max As Integer = 100

        ' Each event text may hold several names joined by sSeparator. Each name becomes one
        ' checklist item, and a name that is already listed is not added again.
        For Each item As String In sEvents
          'If item is empty  or Nothing skip everything and continue for loop
          If String.IsNullOrEmpty(item) = True Then Continue For
          wordList = Split(item, sSeparator, -1, CompareMethod.Binary)
          For wEventIndex As Integer = 0 To wordList.Count - 1
            Dim sEventName As String
            Dim oCheckItem As New C1.Win.TreeView.C1CheckListItem
            sEventName = wordList(wEventIndex)
            ' Measures each name in the desktop font. Max starts at 100, so the list is never
            ' narrower than that.
            Dim wTextWidth As Integer = TextWidth(sEventName, DropDown.CreateGraphics, New Font(sDesktopFont.sName, sDesktopFont.wSize, GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False),
                                                                      GraphicsUnit.Point, sDesktopFont.cCharset))

            If Max < wTextWidth Then Max = wTextWidth
            oCheckItem.Value = sEventName
            'Add only distinct List Items in lstCheckBox  
            If chkList.Items.FirstOrDefault(Function(x) x.Value = sEventName) Is Nothing Then
              chkList.Items.Add(oCheckItem)
            End If

          Next
          ' Runs after each event text, so every item starts checked.
          chkList.SelectAll()
        Next

        ' Width is the widest name plus three check box widths, plus a scrollbar width once there
        ' are more than 6 items. The height is fixed at 150. For example, Max 120 and a check box
        ' width of 15 give 165 before the scrollbar.
        DropDown.Size = New System.Drawing.Size(Max + (3 * New CheckBox().PreferredSize.Width) + IIf(chkList.Items.Count > 6, SystemInformation.VerticalScrollBarWidth, 0), 150)

        cmbSelectEvents.DropDownForm = DropDown
        cmbSelectEvents.ButtonImages.DropImage = My.Resources.drop_16.ToBitmap
      End If

      picHScrollGraph.Visible = True
      fraNextEventButtons.Visible = True

      ' With the scrollbar visible, the events frame sits below it and the strip grows by the
      ' frame height. Without it, the frame moves to the top of the strip.
      If HScrollGraph.Visible = True Then
        picHScrollGraph.Height = HScrollGraph.Height + fraEvents.Height
        fraEvents.Top = HScrollGraph.Height
        fraNextEventButtons.Top = fraEvents.Top
        lblEvents.Top = fraNextEventButtons.Top + fraNextEventButtons.Height
      Else
        picHScrollGraph.Height = fraEvents.Height
        fraEvents.Top = 0
        lblEvents.Top = picHScrollGraph.Top + picEvents.Top
        fraNextEventButtons.Top = fraEvents.Top + fraNextEventButtons.Height
      End If
    Else
      fraEvents.Visible = False
      lblEvents.Visible = False
      fraNextEventButtons.Visible = False
      picHScrollGraph.Height = HScrollGraph.Height
    End If
    ' picScalaX is made 10 pixels taller than the bottom of the scroll strip.
    picScalaX.Height = picHScrollGraph.Top + picHScrollGraph.Height + 10


    LockWindowUpdate(0)

    If picScalaX.Height <> iHeight Then ResizeMainWindow()
  End Sub

  ''' <summary>
  ''' Rebuilds sEventTime from sEventTimeReserve on every change, so rechecking a name brings its
  ''' events back. For each unchecked name, an entry holding only that name is replaced by an empty
  ''' EventInfo; entries stay in place, so the indexes keep lining up. In entries with several
  ''' names, the name's text is removed and separators are trimmed from both ends. For example, with
  ''' ";" as separator, "A;B" with B unchecked becomes "A;" and then "A".
  ''' </summary>
  Private Sub chkList_SelectionChanged(sender As Object, e As EventArgs)
    Dim oCheckList As C1.Win.TreeView.C1CheckList = CType(sender, C1.Win.TreeView.C1CheckList)
    Dim sTempEvent As New List(Of EventInfo)
    cmbSelectEvents.Value = ""
    sTempEvent = sEventTimeReserve.ToList
    For Each item As C1.Win.TreeView.C1CheckListItem In oCheckList.Items
      'uncheck/selected checkbox item is not matching with event text
      If item.Selected = False Then

        For wEventIndex As Integer = sTempEvent.Count - 1 To 0 Step -1
          'check events list contains seperator value or not
          Dim sNames() As String = Split(sTempEvent(wEventIndex).sEventParam, sSeparator, -1, CompareMethod.Binary)
          Dim Trigger As String = ""

          Dim MatchEvent As New EventInfo
          ' Now here check all events and match them with unchecked events from checkbox in my array
          For Each sName As String In sNames
            If sName = item.Value Then
              'First check array contains single item and if array contains single item then remove array from list
              If sNames.Count = 1 Then
                sTempEvent(wEventIndex) = New EventInfo
              Else
                'if array contains more than 1 item and then find the current item in generated Eventstime list and with help of replace function it removes text from array and rest of the things are same in sEventTime
                MatchEvent.fEventTime = sTempEvent(wEventIndex).fEventTime
                MatchEvent.sEventParam = sTempEvent(wEventIndex).sEventParam.Replace(item.Value, "")
              End If
            End If
          Next
          'After removing time and value from EventsTime Array now need remove duplcates with the help of regular expression remove space and seperator value with consective seperator value or space
          If MatchEvent.fEventTime <> 0 Or String.IsNullOrEmpty(MatchEvent.sEventParam) = False Then
            MatchEvent.sEventParam = Regex.Replace(MatchEvent.sEventParam, "(" & sSeparator & ")+$", "")
            MatchEvent.sEventParam = Regex.Replace(MatchEvent.sEventParam, "^(" & sSeparator & ")+", "")
            sTempEvent(wEventIndex) = MatchEvent
          End If

        Next

      End If
    Next
    sEventTime = sTempEvent.ToArray
    ' The saved graph is repainted only while bGrafikStart is False.
    If bGrafikStart = False Then
      PaintSavedGrafik()
    End If
  End Sub
  ''' <summary>
  ''' Hovering over one event button gives it a border and removes the border from the other button.
  ''' Leaving a button removes its border.
  ''' </summary>
  Private Sub cmdEventsLeft_MouseHover(sender As Object, e As EventArgs) Handles cmdEventsLeft.MouseHover
    cmdEventsLeft.BorderStyle = BorderStyle.FixedSingle
    cmdEventsRight.BorderStyle = BorderStyle.None
  End Sub
  Private Sub cmdEventsLeft_MouseLeave(sender As Object, e As EventArgs) Handles cmdEventsLeft.MouseLeave
    cmdEventsLeft.BorderStyle = BorderStyle.None
  End Sub

  Private Sub cmdEventsRight_MouseHover(sender As Object, e As EventArgs) Handles cmdEventsRight.MouseHover
    cmdEventsRight.BorderStyle = BorderStyle.FixedSingle
    cmdEventsLeft.BorderStyle = BorderStyle.None
  End Sub

  Private Sub cmdEventsRight_MouseLeave(sender As Object, e As EventArgs) Handles cmdEventsRight.MouseLeave
    cmdEventsRight.BorderStyle = BorderStyle.None
  End Sub

  ''' <summary>
  ''' Turns the mouse X position into a time and lists every event from index picEvents.Tag onward
  ''' whose time lies in a window 16 pixels wide that starts at the event. For example, with
  ''' wTimeBase 10 and fGraphXmax 1000, X = 200 maps to 2. With fGridDelta 1, fDeltaScroll 3 and
  ''' fPaintTimeOffset 5, the time is 2 - 3 + 5 = 4. The window is 0.16 wide, so an event at 4000 ms
  ''' matches.
  ''' </summary>
  Private Sub picEvents_MouseMove(sender As Object, e As MouseEventArgs) Handles picEvents.MouseMove
    Try
      If picEvents.Tag IsNot Nothing Then
        bToolTip = False
        Dim fCurrentTime As Double
        Dim sText As String = ""
        Dim wIndex As Int16
        Dim wIndexStart As Int16
        Dim wIndexEnd As Int16
        Dim fTimeOffset As Double

        fCurrentTime = (e.X * wTimeBase / fGraphXmax) - (fGridDelta * fDeltaScroll) + fPaintTimeOffset

        fTimeOffset = (16 * wTimeBase / fGraphXmax)

        wIndexStart = CInt(picEvents.Tag)
        wIndexEnd = UBound(sEventTime)

        For wIndex = wIndexStart To wIndexEnd
          If sEventTime(wIndex).sEventParam <> "" Then
            With sEventTime(wIndex)
              If fCurrentTime >= .fEventTime / 1000 And fCurrentTime <= fTimeOffset + (.fEventTime / 1000) Then
                sText &= sSeparator & .sEventParam
                bToolTip = True
              End If
            End With
          End If
        Next
        C1ToolTip.SetToolTip(picEvents, sText)
      Else
        ' With no Tag, the tooltip is cleared only if the last move showed one.
        If bToolTip Then C1ToolTip.SetToolTip(picEvents, "")
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  ''' <summary>
  ''' Ignores the header row, points outside any row, row-resize zones and column headers. With
  ''' bLoadFromDB set, column 3 is edited only where that cell's user data is True, and CBool turns
  ''' missing user data into False. Otherwise column 1 is edited when that column allows editing.
  ''' </summary>
  Private Sub FlxParams_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles FlxParams.MouseDoubleClick
    Try
      Dim sGrid As C1FlexGrid = CType(sender, C1FlexGrid)
      Dim wRow As Integer = sGrid.HitTest(e.X, e.Y).Row
      Dim iEditCol As Integer
      If wRow < 1 Then Exit Sub

      If bLoadFromDB Then
        iEditCol = 3
        If Not (sGrid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.RowResize Or sGrid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.ColumnHeader) Then
          If CBool(sGrid.GetUserData(wRow, iEditCol)) = True Then
            sGrid.StartEditing(wRow, iEditCol)
          End If
        End If
      Else
        iEditCol = 1
        If Not (sGrid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.RowResize Or sGrid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.ColumnHeader) Then
          If sGrid.Cols(1).AllowEditing = True Then
            sGrid.StartEditing(wRow, iEditCol)
          End If
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub FlxParams2_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles FlxParams2.MouseDoubleClick
    Try
      Dim sGrid As C1FlexGrid = CType(sender, C1FlexGrid)
      Dim wRow As Integer = sGrid.HitTest(e.X, e.Y).Row
      Dim iEditCol As Integer
      If wRow < 1 Then Exit Sub

      iEditCol = 1
      If Not (sGrid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.RowResize Or sGrid.HitTest(e.X, e.Y).Type = HitTestTypeEnum.ColumnHeader) Then
        If sGrid.Cols(1).AllowEditing = True Then
          sGrid.StartEditing(wRow, iEditCol)
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try
  End Sub
  ''' <summary>
  ''' The splitter is fixed while bBeginresize marks a resize in progress.
  ''' </summary>
  Private Sub frmGraphT_ResizeBegin(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
    bBeginresize = True

    SplitContainer1.IsSplitterFixed = True


  End Sub

  ''' <summary>
  ''' The event buttons scroll the recorded graph so that the previous or next event (times in ms)
  ''' before or after the start of the shown window stands at the window's start.
  ''' </summary>
  Private Sub cmdEventsLeft_Click(sender As Object, e As EventArgs) Handles cmdEventsLeft.Click
    ShowNextEvent(False)
  End Sub

  Private Sub cmdEventsRight_Click(sender As Object, e As EventArgs) Handles cmdEventsRight.Click
    ShowNextEvent(True)
  End Sub

  ''' <summary>
  ''' Exits when there are no events, when the grid step is not positive (which also guards the
  ''' division below) or when scrolling is disabled. fStart is the time at the left edge of the
  ''' window. An event counts only if it lies more than half a grid step beyond fStart, so an event
  ''' already at the start is passed over and repeated clicks move on.
  ''' </summary>
  Private Sub ShowNextEvent(ByVal bNext As Boolean)
    If sEventTime Is Nothing OrElse fGridDelta <= 0 OrElse Not HScrollGraph.Enabled Then Exit Sub
    Dim fStart As Double = (-fGridDelta) * fDeltaScroll + fPaintTimeOffset
    Dim fFound As Double = Double.NaN
    For Each oEvent As EventInfo In sEventTime
      If String.IsNullOrEmpty(oEvent.sEventParam) Then Continue For
      Dim fTime As Double = oEvent.fEventTime / 1000
      If bNext Then
        If fTime > fStart + fGridDelta / 2 And (Double.IsNaN(fFound) OrElse fTime < fFound) Then fFound = fTime
      Else
        If fTime < fStart - fGridDelta / 2 And (Double.IsNaN(fFound) OrElse fTime > fFound) Then fFound = fTime
      End If
    Next
    If Double.IsNaN(fFound) Then Exit Sub
    ' Inverse of HScrollGraph_ValueChanged: the window start is fPaintTimeOffset less whole grid
    ' steps.
    Dim lSteps As Integer = CInt(Math.Floor((fPaintTimeOffset - fFound) / fGridDelta))
    ' For example, fPaintTimeOffset 60, fGridDelta 5 and an event at 45 give 3 steps. With Maximum
    ' 109 and LargeChange 10, the value becomes 100 - 3 = 97. The clamp keeps it between Minimum
    ' and the highest value the bar's thumb can reach.
    Dim lValue As Integer = HScrollGraph.Maximum - (HScrollGraph.LargeChange - 1) - lSteps
    ' Assigning Value raises ValueChanged only when the new value differs from the current one.
    HScrollGraph.Value = Math.Max(HScrollGraph.Minimum, Math.Min(HScrollGraph.Maximum - (HScrollGraph.LargeChange - 1), lValue))
  End Sub

End Class
