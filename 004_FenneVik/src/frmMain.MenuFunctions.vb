' Main-form event handlers for the start/stop button, the status labels, the main menu drop-downs,
' the helper timers, the configuration and editor menu items and the communication menu. A
' right-click on the start/stop button builds a context menu of the usable COM ports. Choosing a
' port stores it in the registry and restarts communication through the start/stop menu handler.
' Each main-menu opening removes hidden entries and keeps them with their old positions in
' dicMnuMainRemoved, and the matching close puts them back. The Window menu lists non-MDI forms
' only while it is open, and most configuration items open their child form once and later restore
' or focus it.
#Region " Imports "

Imports FrameworkBasics
Imports FrameworkBasics.Definitionen
Imports HWParameters
Imports Microsoft.VisualBasic.Interaction

#End Region ' Imports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Properties "

    ' Used in tmrEcuTest_Tick()

    ' Used in ToolStripMenu_DropDownClosed/ToolStripMenu_DropDownOpening to handle empty main menues

#End Region ' Properties

#Region " Button functions "

    ' Show current available comports 
    Private Sub btnStartStop_MouseDown(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnStartStop.MouseDown

        Dim I As Integer
        Dim cMenuIndex As Byte = 0
        Dim PortNumber As Short
        Dim PortName As String
        Dim mbr_Context As New System.Windows.Forms.ContextMenu
        Dim sSystemName As String = ""
        Try

            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                ' The port list is filled only when wDefComm is 0; for any other value the context
                ' menu below is still shown, but with no items.
                If wDefComm = 0 Then
                    Cursor.Current = Cursors.WaitCursor
                    mbr_Context.Name = "mbrContext_btnStartStop"
                    ' Ports are enumerated lazily on the first right-click; if sCommPort is still
                    ' Nothing afterwards, GetUpperBound throws and the Catch block shows the
                    ' exception text.
                    If sCommPort Is Nothing Then CheckForPorts()
                    ' The stored port number decides which entry gets the check mark, so the user
                    ' sees the port that is currently configured.
                    PortNumber = GetRegistry("Options", "ComPort", Nothing)
                    For I = 0 To sCommPort.GetUpperBound(0)
                        With sCommPort(I)
                            If .bUsePort Then
                                ' Label example: for port 3 with friendly name F and a registry
                                ' entry "Port3" holding S, the text becomes the language string
                                ' 145 followed by "3 F - S"; Trim turns the number into the key
                                ' suffix.
                                PortName = sLanguage(145) & .wPortNumber
                                If .sFriendlyName <> "" Then PortName &= " " & .sFriendlyName

                                sSystemName = GetRegistry("Options\SystemsAtPort", "Port" & Trim(.wPortNumber), "")
                                If sSystemName <> "" Then PortName &= " - " & sSystemName
                                mbr_Context.MenuItems.Add(PortName)
                                ' Name "COM" plus number identifies the item, and Tag carries the
                                ' port number that mbrMainContext_Click reads back.
                                mbr_Context.MenuItems(cMenuIndex).Name = "COM" & .wPortNumber
                                mbr_Context.MenuItems(cMenuIndex).Tag = .wPortNumber
                                If PortNumber = .wPortNumber Then mbr_Context.MenuItems(cMenuIndex).Checked = True
                                ' The context menu is a new object on every right-click, so each
                                ' item gets exactly one Click handler.
                                AddHandler mbr_Context.MenuItems(cMenuIndex).Click, AddressOf mbrMainContext_Click
                                cMenuIndex += 1
                            End If
                        End With
                    Next
                End If
                ' Shown relative to the button's parent tool strip at offset 20,20, not at the
                ' mouse position.
                mbr_Context.Show(btnStartStop.GetCurrentParent(), New System.Drawing.Point(20, 20))
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs on every path, including left clicks and exceptions, so the wait cursor never
            ' stays on.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ' switch the commport on the main pc
    Private Sub mbrMainContext_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' sender is late bound as Object; the check on the parent menu name limits the handler to
        ' items of the port context menu built above.
        If sender.Parent.Name = "mbrContext_btnStartStop" Then
            ' An open connection is stopped before wPortNumber changes, so the old port is closed
            ' under its own number.
            If bOnline Then StopCommunication(False, False)
            wPortNumber = sender.Tag
            SetRegistry("Options", "ComPort", wPortNumber)
            ' The new port is saved first and then the start/stop menu handler runs with no sender
            ' or arguments, the same path as a menu click.
            MenuItemStartStopComm_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lblOnline_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOnline.DoubleClick
        ' In the demo version the double-click does nothing.
        If Not bDemoVersion Then
            MenuItemStartStopComm_Click(Nothing, Nothing)
        End If
    End Sub

    Private Sub lblError_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblError.DoubleClick
        ShowCurrentErrors()
    End Sub

#End Region ' Button method

#Region " Menu handeling "

    ''' <summary>
    ''' Shared by all seven main menus; it undoes the removals made in ToolStripMenu_DropDownOpening
    ''' for the menu that just closed.
    ''' </summary>
    Private Sub ToolStripMenu_DropDownClosed(ByVal sender As Object, ByVal e As EventArgs) _
        Handles MenuFile.DropDownClosed, MenuRegler.DropDownClosed, MenuGrafik.DropDownClosed, MenuError.DropDownClosed, MenuOptions.DropDownClosed, MenuWindow.DropDownClosed, MenuInfo.DropDownClosed
        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim _key As Integer

        ' Keys are the original positions, and inserting them in ascending order restores the
        ' layout. Example: A,B,C,D with B(1) and D(3) hidden leaves A,C; inserting B at 1 gives
        ' A,B,C, and inserting D at 3 gives A,B,C,D.
        For Each _key In dicMnuMainRemoved.Keys
            mnu.DropDownItems.Insert(Convert.ToInt32(_key), CType(dicMnuMainRemoved.Item(_key), ToolStripItem))
        Next

        ' Emptied so that the next opening records positions only for its own menu.
        dicMnuMainRemoved.Clear()

        ' The non-MDI form entries added at opening are removed again, so the next opening
        ' rebuilds them from the forms that are open at that moment.
        If mnu Is MenuWindow Then
            For Each _form As Form In Application.OpenForms
                If Not _form.IsMdiChild And _form.Name <> gfrmMain.Name And MenuWindow.DropDownItems.ContainsKey(_form.Name) Then
                    MenuWindow.DropDownItems.RemoveByKey(_form.Name)
                End If
            Next
        End If

    End Sub

    Private Sub ToolStripMenu_DropDownOpening(ByVal sender As Object, ByVal e As EventArgs) _
        Handles MenuFile.DropDownOpening, MenuRegler.DropDownOpening, MenuGrafik.DropDownOpening, MenuError.DropDownOpening, MenuOptions.DropDownOpening, MenuWindow.DropDownOpening, MenuInfo.DropDownOpening

        ' Toolstripmenu.DropDownOpening
        Dim _Count As Integer = 0
        Dim _Mnu As ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)

        ' Starts each opening with an empty record, so stored positions always refer to this
        ' menu's current list.
        dicMnuMainRemoved.Clear()

        ' Check window menu, if pressed
        If _Mnu Is MenuWindow Then

            For Each _form As Form In Application.OpenForms
                ' A form is listed only if it is not an MDI child, is not the main form, has no
                ' entry yet, and its assembly name matches, through ContainsOfAny, either this
                ' application's assembly name or the second name in the array.
                If (Not _form.IsMdiChild And _form.Name <> gfrmMain.Name And Not _Mnu.DropDownItems.ContainsKey(_form.Name)) _
                    AndAlso (ContainsOfAny(_form.GetType.Assembly.GetName.Name, New String() {My.Application.Info.AssemblyName, "WinDashboard"})) Then
                    ' The entry uses the form's text and icon; Name is the key later used by
                    ' ContainsKey and RemoveByKey, and Tag holds the form for oMenu_Clicked.
                    Call _Mnu.DropDownItems.Add(_form.Text, _form.Icon.ToBitmap(), AddressOf oMenu_Clicked)
                    _Mnu.DropDownItems(_Mnu.DropDownItems.Count - 1).Name = _form.Name
                    _Mnu.DropDownItems(_Mnu.DropDownItems.Count - 1).Tag = _form
                End If
            Next

        End If

        ' Check for all diabled main menu items on current window
        For Each item In _Mnu.DropDownItems
            ' _Count counts every item, hidden or not, including the form entries just added, so
            ' each key is the item's true index before any removal.
            If Not item.Available Then
                dicMnuMainRemoved.Add(_Count, item)
            End If
            _Count += 1
        Next

        ' Removed all disabled main menu items
        For Each _value In dicMnuMainRemoved.Values
            ' Removal happens in a second loop because changing DropDownItems inside the For Each
            ' that enumerates it would throw.
            _Mnu.DropDownItems.Remove(CType(_value, ToolStripItem))
        Next

        For Each item As ToolStripItem In _Mnu.DropDownItems

            If TypeOf (item) Is ToolStripMenuItem Then
                ' For MDI window-list entries the image, text and tag are refreshed from the
                ' entry's form, read through reflection from a non-public property; Tag must hold
                ' that Form for oMenu_Clicked.
                If CType(item, ToolStripMenuItem).IsMdiWindowListEntry Then
                    ' MdiClientForm is the internal property that holds the entry's form in Mono's WinForms.
                    item.Image = TryCast((item.GetType.GetProperty("MdiClientForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.GetProperty).GetValue(item, Nothing)), Form).Icon.ToBitmap
                    item.Text = TryCast((item.GetType.GetProperty("MdiClientForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.GetProperty).GetValue(item, Nothing)), Form).Text
                    item.Tag = TryCast(item.GetType.GetProperty("MdiClientForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.GetProperty).GetValue(item, Nothing), Form)
                    ' Removing the handler before adding it keeps exactly one handler per entry,
                    ' even though this runs on every opening. MouseUp, as Mono raises no Click for a window
                    ' list entry (it only activates the form).
                    RemoveHandler item.MouseUp, AddressOf oMenu_Clicked
                    AddHandler item.MouseUp, AddressOf oMenu_Clicked
                End If
            End If
        Next

    End Sub

    ' Too keep the "a+b" function error free...
    Private Sub oMenu_Clicked(ByVal sender As Object, ByVal e As EventArgs)

        ' Both kinds of Window-menu entry put their Form in Tag, which makes this cast valid for
        ' every entry that is wired to this handler.
        Dim _Form As Form = CType(CType(sender, ToolStripMenuItem).Tag, Form)

        ' Only a minimized form is changed; for a form in any other state the handler does
        ' nothing.
        If _Form.WindowState = FormWindowState.Minimized Then

            _Form.WindowState = FormWindowState.Normal

        End If

    End Sub

    ''' <summary>
    ''' While a modal window is active, this timer restarts MainTimer on each tick.
    ''' </summary>
    Private Sub ModalTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ModalTimer.Tick
        If bModalWindowActive Then
            MainTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' bMsgBoxMainTimer records whether the last tick restarted MainTimer because a message box was
    ''' open, and is cleared as soon as none is.
    ''' </summary>
    Private Sub MsgBoxMainTimer_Tick(sender As Object, e As System.EventArgs) Handles MsgBoxMainTimer.Tick
        If bMsgBoxActive Then
            bMsgBoxMainTimer = True
            MainTimer.Start()
        Else
            bMsgBoxMainTimer = False
        End If
    End Sub

#End Region ' Menu handeling

#Region " Menu functions - file "

    Private Sub MenuItemClickTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemClickTest.Click
        ClickTest()
    End Sub

#End Region ' Menu functions - file

#Region " Menu functions - reg_beh "

    Private Sub MenuItemSetpointAdjust_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSetpointAdjust.Click
        SetpointAdjust()
    End Sub

    ''' <summary>
    ''' Create-or-restore pattern: the active flag decides whether a new child form is made. If the
    ''' form exists and is already the active child, nothing happens; otherwise a minimized form is
    ''' restored and any other form is focused.
    ''' </summary>
    Private Sub MenuItemXIOSConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemXIOSConfig.Click
        If Not bXIOSConfigActive Then
            gfrmXIOSConfig = New frmXIOSConfig
            gfrmXIOSConfig.MdiParent = Me
            ShowForm(gfrmXIOSConfig)
        Else
            If GetActivChildForm() <> kXIOSConfig Then
                If gfrmXIOSConfig.WindowState = FormWindowState.Minimized Then
                    gfrmXIOSConfig.WindowState = FormWindowState.Normal
                Else
                    gfrmXIOSConfig.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the XIOS handler, keyed on bCommonOutputConfigActive and
    ''' kCommonOutputConfig.
    ''' </summary>
    Private Sub MenuItemCommonOutputConfig_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemCommonOutputConfig.Click
        If Not bCommonOutputConfigActive Then
            gfrmConfigCommonOutputs = New frmConfigCommonOutputs
            gfrmConfigCommonOutputs.MdiParent = Me
            ShowForm(gfrmConfigCommonOutputs)
        Else
            If GetActivChildForm() <> kCommonOutputConfig Then
                If gfrmConfigCommonOutputs.WindowState = FormWindowState.Minimized Then
                    gfrmConfigCommonOutputs.WindowState = FormWindowState.Normal
                Else
                    gfrmConfigCommonOutputs.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub MenuItemMVC01_3G_Config_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemMVC01_3G_Config.Click
        If Not bMVC01_3G_ConfigActive Then
            gfrmMVC01_3G_Config = New frmMVC01_3G_Config
            gfrmMVC01_3G_Config.MdiParent = Me
            ShowForm(gfrmMVC01_3G_Config)
        Else
            If GetActivChildForm() <> kMVC01_3G_Config Then
                If gfrmMVC01_3G_Config.WindowState = FormWindowState.Minimized Then
                    gfrmMVC01_3G_Config.WindowState = FormWindowState.Normal
                Else
                    gfrmMVC01_3G_Config.Focus()
                End If
            End If
        End If
    End Sub

    ' Workaround which uses a neg. logic, since I want to see enabled stuff (not available)
    Private Sub MenuItemSetAvailable(ByVal mnu As ToolStripMenuItem)

        ' Walks the menu tree depth first and hooks AvailableChanged on every ToolStripMenuItem at
        ' every level; separators and other item types are skipped, and a second call on the same
        ' menu attaches the handler again.
        For Each _mnu As ToolStripItem In mnu.DropDownItems
            If TypeOf (_mnu) Is ToolStripMenuItem Then
                Dim _Item As ToolStripMenuItem = CType(_mnu, ToolStripMenuItem)
                If _Item.HasDropDownItems Then
                    MenuItemSetAvailable(CType(_mnu, ToolStripMenuItem))
                End If
                AddHandler CType(_mnu, ToolStripMenuItem).AvailableChanged, AddressOf ToolStripMenuItem_AvailableChanged
            End If
        Next

    End Sub

    ' Workaround which uses a neg. logic, since I want to see enabled stuff (not available)
    Private Sub ToolStripMenuItem_AvailableChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim oMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Enabled follows Available, so hiding an item also disables it.
        oMenuItem.Enabled = IIf(oMenuItem.Available, True, False)
    End Sub

    ' Workaround which uses a neg. logic, since I want to see enabled stuff (not available)
    Private Sub ToolStripMenuItem_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Copies the Enabled value of the given item to all nested menu items, recursing with a
        ' Nothing event argument for items that have their own sub-items.
        Dim oMenuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        For Each _mnu As ToolStripItem In oMenuItem.DropDownItems
            If TypeOf (_mnu) Is ToolStripMenuItem Then
                Dim mnu As ToolStripMenuItem = CType(_mnu, ToolStripMenuItem)
                mnu.Enabled = oMenuItem.Enabled
                If mnu.HasDropDownItems Then
                    ToolStripMenuItem_EnabledChanged(_mnu, Nothing)
                End If
            End If
        Next

    End Sub

    Private Sub MenuItemEcuTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemEcuTest.Click
        ' Unlike the flag-based handlers, this one checks IsFormOpen, so a closed test form is
        ' replaced by a new instance.
        If IsFormOpen(gfrmEcuTest) Then
            If gfrmEcuTest.WindowState = FormWindowState.Minimized Then
                gfrmEcuTest.WindowState = FormWindowState.Normal
            Else
                gfrmEcuTest.Focus()
            End If
        Else
            gfrmEcuTest = New frmEcuTest
            gfrmEcuTest.MdiParent = Me
            ShowForm(gfrmEcuTest)
        End If

    End Sub

#End Region ' Menu functions - reg_beh

#Region " Menu functions - editors "

    Private Sub tmrEcuTest_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrEcuTest.Tick
        ' Acts as a one-shot: it waits until bFormIsLoaded is set, then disables itself before the
        ' work so later ticks do not repeat it.
        If bFormIsLoaded Then
            tmrEcuTest.Enabled = False
            tmrEcuTesttick()
        End If
    End Sub

    Public Sub tmrEcuTesttick()
        ' With lSciHandle above 0, a run or step continues with RunTest(True) unless the line at
        ' lRunLine has marker bit value 2 set, in which case only ShowStep runs. With lSciHandle
        ' at 0 or below, RunTest runs directly.
        If lSciHandle > 0 Then
            If bLastDebugWasRunOrStep Then
                If Not ((gfrmEcuTest.Scintilla.Lines(lRunLine).MarkerGet And 2UL) = 2UL) Then
                    RunTest(True)
                Else
                    gfrmEcuTest.ShowStep()
                End If
            Else ' Stop Besonder behandeln
                ' A stop ends the test by clearing bTestRunning and then shows the current step.
                bTestRunning = False
                gfrmEcuTest.ShowStep()
            End If
        Else
            RunTest(True)
        End If
    End Sub

    Private Sub MenuItemLangEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemLangEdit.Click
        ' Slots 0 and 1 hold two separate frmLanguageEditor instances; each is created once and
        ' later restored or focused.
        If IsFormOpen(frmLangEdit(0)) Then
            If frmLangEdit(0).WindowState = FormWindowState.Minimized Then
                frmLangEdit(0).WindowState = FormWindowState.Normal
            Else
                frmLangEdit(0).Focus()
            End If
        Else
            ' wGlobalHandOver is set before the editor is created and shown, and its value, -1
            ' here and 0 for the configuration editor, is the only difference between the two
            ' slots.
            wGlobalHandOver = -1
            frmLangEdit(0) = New frmLanguageEditor
            frmLangEdit(0).MdiParent = Me
            ShowForm(frmLangEdit(0))
        End If
    End Sub

    Private Sub MenuItemConfigEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemConfigEdit.Click
        If IsFormOpen(frmLangEdit(1)) Then
            If frmLangEdit(1).WindowState = FormWindowState.Minimized Then
                frmLangEdit(1).WindowState = FormWindowState.Normal
            Else
                frmLangEdit(1).Focus()
            End If
        Else
            wGlobalHandOver = 0
            frmLangEdit(1) = New frmLanguageEditor
            frmLangEdit(1).MdiParent = Me
            ShowForm(frmLangEdit(1))
        End If
    End Sub

    Private Sub mnuParamsDescriptionEditor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuParamsDescriptionEditor.Click
        If IsFormOpen(gfrmParamDescription) Then
            If gfrmParamDescription.WindowState = FormWindowState.Minimized Then
                gfrmParamDescription.WindowState = FormWindowState.Normal
            Else
                gfrmParamDescription.Focus()
            End If
        Else
            Dim _User As String

            ' The editor opens only if the parameter database file exists at its fixed network
            ' location.
            If IO.File.Exists("\\fileserver.example\share$\dev\common\Allgemeines\FenneVik2000\Hilfe\Params.sqlite") Then
                _User = GetParamsDatabaseUserName()
                ' A String compared with Nothing in VB equals "", so the first two tests match the
                ' same empty owner. The form opens when no user holds the database or the current
                ' user does, and otherwise the owner's name is reported.
                If _User = Nothing OrElse _User = "" OrElse _User = GetUserName() Then
                    gfrmParamDescription = New frmParamDescription
                    gfrmParamDescription.MdiParent = Me
                    ShowForm(gfrmParamDescription)
                Else
                    MsgBox("Parameter data base file locked by " & _User)
                End If
            Else
                MsgBox("Parameter data base file not found!")
            End If

        End If
    End Sub

#End Region ' Menu functions - editors

#Region " Menu functions - calibration "

    Private Sub MenuItemSaveParamAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemSaveParamAddress.Click
        ' Or and And both evaluate every operand. Example: bMaskOn False, bParamList True and
        ' bMaskSelect True save only the selection; with bMaskSelect False everything is saved.
        If (bMaskOn Or bParamList) And bMaskSelect Then
            ParamAdressSave(eSaveModes.eSaveSelection)
        Else
            ParamAdressSave(eSaveModes.eSaveAll)
        End If
    End Sub

#End Region ' Menu functions - calibration

#Region " Menu functions - suport tools "

    Private Sub txtParaUnit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaUnit.KeyDown
        ' Keys in the unit text box go to the shared GlobalKeyHandler along with this form.
        GlobalKeyHandler(e, Me)
    End Sub

#End Region ' Menu functions - suport tools

#Region " Menu functions - information "

    Private Sub MenuItemDC10_4Q_Config_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemDC10_4Q_Config.Click
        If Not bDC10_4Q_ConfigActive Then
            gfrmDC10_4Q_Config = New frmDC10_4Q_Config
            gfrmDC10_4Q_Config.MdiParent = Me
            ShowForm(gfrmDC10_4Q_Config)
        Else
            If GetActivChildForm() <> kDC10_4Q_Config Then
                If gfrmDC10_4Q_Config.WindowState = FormWindowState.Minimized Then
                    gfrmDC10_4Q_Config.WindowState = FormWindowState.Normal
                Else
                    gfrmDC10_4Q_Config.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub MenuItemStG_EC_Config_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemStG_EC_Config.Click
        If Not bStG_EC_ConfigActive Then
            gfrmStG_EC_Config = New frmStG_EC_Config
            gfrmStG_EC_Config.MdiParent = Me
            ShowForm(gfrmStG_EC_Config)
        Else
            If GetActivChildForm() <> kStG_EC_Config Then
                If gfrmStG_EC_Config.WindowState = FormWindowState.Minimized Then
                    gfrmStG_EC_Config.WindowState = FormWindowState.Normal
                Else
                    gfrmStG_EC_Config.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub MenuItemHPCV_Config_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemHPCV_Config.Click
        If Not bHPCV_ConfigActive Then
            gfrmHPCV_Config = New frmHPCV_Config
            gfrmHPCV_Config.MdiParent = Me
            ShowForm(gfrmHPCV_Config)
        Else
            If GetActivChildForm() <> kHPCV_Config Then
                If gfrmHPCV_Config.WindowState = FormWindowState.Minimized Then
                    gfrmHPCV_Config.WindowState = FormWindowState.Normal
                Else
                    gfrmHPCV_Config.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub MenuItemGMCU_II_Config_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemGMCU_II_Config.Click
        If Not bGMCU_II_ConfigActive Then
            gfrmGMCU_II_Config = New frmGMCU_II_Config
            gfrmGMCU_II_Config.MdiParent = Me
            ShowForm(gfrmGMCU_II_Config)
        Else
            If GetActivChildForm() <> kGMCU_II_Config Then
                If gfrmGMCU_II_Config.WindowState = FormWindowState.Minimized Then
                    gfrmGMCU_II_Config.WindowState = FormWindowState.Normal
                Else
                    gfrmGMCU_II_Config.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub MenuItemDC11_II_Config_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemDC11_II_Config.Click
        If Not bDC11_II_ConfigActive Then
            gfrmDC11_II_Config = New frmDC11_II_Config
            gfrmDC11_II_Config.MdiParent = Me
            ShowForm(gfrmDC11_II_Config)
        Else
            If GetActivChildForm() <> kDC11_II_Config Then
                If gfrmDC11_II_Config.WindowState = FormWindowState.Minimized Then
                    gfrmDC11_II_Config.WindowState = FormWindowState.Normal
                Else
                    gfrmDC11_II_Config.Focus()
                End If
            End If
        End If
    End Sub

#End Region ' Menu functions - information

#Region " Shortcut keys "

    Private Sub frmMain_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Only the Q key reaches GlobalKeyHandler from the form itself; all other keys are ignored
        ' here.
        If e.KeyCode = Keys.Q Then
            GlobalKeyHandler(e, Me)
        End If
    End Sub

#End Region ' Shortcut keys

#Region " Communication menu "

    Private Sub MenuCommDropDownItems_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim _Item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        Try

            ' Check, if item is checked already
            If Not _Item.Checked() Then

                ' Clicking the item that is already checked changes nothing. _Value stays 0 if the
                ' item matches none of the three names, and 0 is then written as DefComm.
                Dim _Value As Int16 = 0

                ' Reset remote switch
                bUDPComm_Remote = False

                ' Overwrite standard DefComm settings
                If _Item.Name = mnuCan.Name Then
                    ' The UDP and remote items write the same DefComm value and differ only in
                    ' bUDPComm_Remote, which is reset above so that only the remote item sets it.
                    _Value = 1
                ElseIf _Item.Name = mnuUdp.Name Then
                    _Value = 6
                ElseIf _Item.Name = mnuRemote.Name Then
                    _Value = 6
                    bUDPComm_Remote = True
                End If

                ' Do write to registry 
                SetRegistry("Options", "DefComm", _Value)
                ' Both registry values are written before NewCommRestart, so the restart reads a
                ' consistent pair.
                SetRegistry("Options", "RemoteComm", bUDPComm_Remote)

                ' ...and Restart
                NewCommRestart()

            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

#End Region ' Communication menu

End Class
