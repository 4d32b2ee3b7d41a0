' Wires the main window's menus and tool bar to the application's features. A tool bar click goes
' through mbrMain_ItemClicked to MenuItemChoose. MenuItemChoose maps the item's Name to the
' matching menu handler, so the tool bar and the menu share one code path. InitMenu and
' InitMenuBar assign icons and visibility, and InitMenuBar also attaches the communication
' drop-down handlers. Opening the PLC editor first installs callbacks into the PLC library's
' global delegates, so that library can reach this application's language texts, parameters and
' state.
Imports System.IO
Imports System.Math
Imports System.Windows.Forms
Imports PLC
Imports HwParameters.FenneVik.Parameters
Imports HwParameters.FenneVik
Imports FenneVik.Utils
Imports FenneVik.Service
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub MenuItemPLCEditor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPLCEditor.Click

        ' The first branch builds and shows a new editor. The Else branch only brings the existing
        ' editor to the front, so at most one editor is opened through this handler.
        If bPlcEditorActiv = False Then
            ' Each callback is installed only while it is still Nothing, so the first opening sets
            ' it and later openings keep whatever is already there.
            If PLC.Global.sLanguage Is Nothing Then PLC.Global.sLanguage = Function(i As Integer) sLanguage(i)
            If PLC.Global.GlobalKeyHandler Is Nothing Then PLC.Global.GlobalKeyHandler = New PLC.Global.callGlobalKeyHandler(AddressOf MainModule.GlobalKeyHandler)
            If PLC.Global.SetFormFont Is Nothing Then PLC.Global.SetFormFont = New PLC.Global.callSetFormFont(AddressOf MainModule.SetFormFont)
            If PLC.Utils.MessageService.WarningMessageDisplay Is Nothing Then PLC.Utils.MessageService.WarningMessageDisplay = New PLC.Utils.MessageService.ShowWarningMessage(AddressOf MainModule.NORROLIXMsgBox)
            If PLC.Global.NormValue Is Nothing Then PLC.Global.NormValue = New Func(Of Integer, Integer, Double)(AddressOf Params.onNormValue)
            If PLC.Global.UnnormValue Is Nothing Then PLC.Global.UnnormValue = New Func(Of Integer, Double, Integer)(AddressOf Params.onUnnormValue)
            ' The array order is fixed: hardware type first, then software version, both converted
            ' to String.
            If PLC.Global.VersionsFromSystem Is Nothing Then PLC.Global.VersionsFromSystem = Function() New String() {CType(sVersion.lHardwareTyp, String), CType(sVersion.lSoftware, String)}
            ' These lambdas read sGovernor and bOnline each time they are invoked, so the PLC
            ' library always sees the current values rather than a copy taken when the editor
            ' opened.
            If PLC.Global.IsbExtendedSoftwareVersion Is Nothing Then PLC.Global.IsbExtendedSoftwareVersion = Function() sGovernor.bExtendedSoftwareVersion
            If PLC.Global.IsOnlineMode Is Nothing Then PLC.Global.IsOnlineMode = Function() bOnline
            If PLC.Global.IsPlcParserSupported Is Nothing Then PLC.Global.IsPlcParserSupported = Function() sGovernor.bPLCParser
            ' Unlike the delegates above, this one is reassigned on every opening, without a
            ' Nothing check.
            PLC.Global.ValueInParamFormat = New PLC.Global.callGetParamFormat(AddressOf Params.GetParamFormatByNumber)


            ' The pre-start dialog is told whether the configuration can be configured and whether
            ' it already contains one. Its OptionIndex then selects the loading mode.
            Dim frmPreStart = New PLC.Forms.frmChoiceOptionsPreStartForm(sCommonPLC.CanBeConfigured, sCommonPLC.ContainsConfiguration)
            Dim mode As PLC.Global.LoadingMode
            If ShowModalWindow(frmPreStart) = DialogResult.OK Then

                PLC.Utils.LicenseKeyProvider.InitializeLicenseSettings()

                ' The cast relies on the dialog's option index matching the numeric values of
                ' PLC.Global.LoadingMode.
                mode = CType(frmPreStart.OptionIndex, PLC.Global.LoadingMode)
                gfrmPLCEditor = New frmPLC_Editor(mode)
                ' If the configuration cannot be configured and the editor has no default file,
                ' the handler returns before MdiParent is set. The editor object is then created
                ' but never shown. Both operands of And are evaluated.
                If Not sCommonPLC.CanBeConfigured And String.IsNullOrEmpty(gfrmPLCEditor.DefaultFileName) Then Return

                ' A failed common-parameter check also leaves the editor unshown.
                If Not gfrmPLCEditor.CheckCommonParams() Then Return

                gfrmPLCEditor.MdiParent = Me
                ShowForm(gfrmPLCEditor)


            End If
        Else
            ' Nothing is done when the editor is already the active MDI child.
            If GetActivChildForm() = PanelIndex.PLC_EDITOR_FORM Then Return


            ' A minimized editor is restored first, because focusing a minimized child would leave
            ' it invisible.
            If gfrmPLCEditor.WindowState = FormWindowState.Minimized Then gfrmPLCEditor.WindowState = FormWindowState.Normal
            gfrmPLCEditor.Focus()
        End If


    End Sub

    Private Sub MenuItemResetControlUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemResetControlUnit.Click
        ' Passes False and two empty strings to ResetControlUnit. Tool bar button btnReset reaches
        ' this same call through MenuItemChoose.
        ResetControlUnit(False, "", "")
    End Sub

    Private Sub MenuItemGovernorInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemGovernorInfo.Click
        Dim frmGovInfo As New frmGovernorInfo
        Call ShowModalWindow(frmGovInfo)
    End Sub

    Private Sub MenuItemChangePin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemChangePin.Click
        Dim frmpin As New frmPIN
        ' True sets frmPIN up to enter a new PIN rather than check an existing one.
        frmpin.bNewOrCheckPin = True
        Call ShowModalWindow(frmpin)
    End Sub

    Private Sub MenuItemClearPin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemClearPin.Click
        Dim sMsg As String
        ' Asks for Yes/No confirmation before clearing. On No nothing is cleared and no result
        ' message is shown.
        If NORROLIXMsgBox(sLanguage(1618), MsgBoxStyle.YesNo, "FenneVik", -1) = MsgBoxResult.Yes Then
            ' ClearPackagerSecurePIN returns success as a Boolean. The result text is chosen from
            ' language entries 1620 (success) or 20 plus 1619 (failure).
            If ClearPackagerSecurePIN() Then
                sMsg = sLanguage(1620)
            Else
                sMsg = sLanguage(20) & vbNewLine & sLanguage(1619)
            End If
            Call NORROLIXMsgBox(sMsg, MsgBoxStyle.OkOnly, "FenneVik", -1)
        End If
    End Sub

    Private Sub MenuItemSetClock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSetClock.Click

        ' The dialog opens only when the item is both available and enabled. A Click raised while
        ' the item is hidden or disabled does nothing.
        If MenuItemSetClock.Available And MenuItemSetClock.Enabled Then
            Dim frmSetClock As New frmSetClock
            Call ShowModalWindow(frmSetClock)
        End If


    End Sub

    Private Sub MenuItemWinTile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemWinTile.Click
        ' ArrangeWindows receives the menu item's name as a string, which selects the arrangement.
        ArrangeWindows("MenuItemWinTile")
    End Sub

    Private Sub MenuItemWinCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemWinCascade.Click
        ArrangeWindows("MenuItemWinCascade")
    End Sub

    Private Sub mbrMain_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mbrMain.ItemClicked
        ' Clicks are ignored while bMsgBoxActive is True, so no feature starts behind an open
        ' message box.
        If bMsgBoxActive = True Then Exit Sub
        MenuItemChoose(e.ClickedItem.Name)
    End Sub

    ''' <summary>
    ''' Public so other code can trigger a feature by tool bar item name. Handlers are called with
    ''' Nothing for sender and e, so every handler listed here must not use those arguments. A name
    ''' without a case does nothing. That includes btnLoadParam, btnConfig, btnComm and
    ''' btnBackToStart, which get icons in InitMenuBar.
    ''' </summary>
    Public Sub MenuItemChoose(itemName As String)
        Select Case itemName
            Case "btnSave"
                ' One Save button serves two actions: with the mask on it saves only the
                ' selection, otherwise it saves all.
                If bMaskOn = True Then
                    MenuItemSaveSelection_Click(Nothing, Nothing)
                Else
                    MenuItemSaveAll_Click(Nothing, Nothing)
                End If
            Case "btnPrint"
                MenuItemPrintParam_Click(Nothing, Nothing)
            Case "btnProgInGov"
                MenuItemLoadProg_Click(Nothing, Nothing)
            Case "btnStartStop"
                MenuItemStartStopComm_Click(Nothing, Nothing)
            Case "btnOffline", "btnoffline" ' Tastaturkürzel!!! lNo = 5 --> "OFF", im RichTextbox -Control.
                MenuItemOffline_Click(Nothing, Nothing)
            Case "btnScanNetwork"
                ' The scan target follows the default communication type: CAN and UDP each open
                ' their own dialog, and any other type makes this button do nothing.
                If wDefComm = Kommunikation.eCommunicationType.cCAN Then
                    MenuItemCanComm_Click(Nothing, Nothing)
                End If
                If wDefComm = Kommunikation.eCommunicationType.cUDP Then
                    MenuItemUDPComm_Click(Nothing, Nothing)
                End If
            Case "btnAccess"
                MenuItemAccess_Click(Nothing, Nothing)
            Case "btnPage"
                MenuItemRefOrWorPage_Click(Nothing, Nothing)
            Case "btnSearch"
                MenuItemFilter_Click(Nothing, Nothing)
            Case "btnToggleMask"
                MenuItemToggleMask_Click(Nothing, Nothing)
            Case "btnClearMask"
                MenuItemClearMask_Click(Nothing, Nothing)
            Case "btnSaveParam"
                MenuItemSaveParam_Click(Nothing, Nothing)
            Case "btnAutoAdjust"
                MenuItemAdjust_Click(Nothing, Nothing)
            Case "btnClickTest"
                MenuItemClickTest_Click(Nothing, Nothing)
            Case "btnSetpAdjust"
                MenuItemSetpointAdjust_Click(Nothing, Nothing)
            Case "btnAutoKnockAdjust"
                MenuItemAutoKnockAdjust_Click(Nothing, Nothing)
            Case "btnReset"
                MenuItemResetControlUnit_Click(Nothing, Nothing)
            Case "btnCurveT"
                MenuItemGrafikT_Click(Nothing, Nothing)
            Case "btnCurveX"
                MenuItemGrafikX_Click(Nothing, Nothing)
            Case "btnCurve"
                MenuItemCurve_Click(Nothing, Nothing)
            Case "btnMap"
                MenuItemMap_Click(Nothing, Nothing)
            Case "btnDBViewer"
                MenuItemGrafikRecordViewer_Click(Nothing, Nothing)
            Case "btnOver"
                MenuItemOverview_Click(Nothing, Nothing)
            Case "btnThes"
                MenuItemTheseus_Click(Nothing, Nothing)
            Case "btnMVC"
                MenuItemMVC_Click(Nothing, Nothing)
            Case "btnErr"
                MenuItemCurrentErrors_Click(Nothing, Nothing)
            Case "btnErrSaved"
                MenuItemStoredErrors_Click(Nothing, Nothing)
            Case "btnSettings"
                MenuItemOptions_Click(Nothing, Nothing)
            Case "btnHelp"
                MenuItemHelpTopicID_Click(Nothing, Nothing)
            Case "btnInfo"
                MenuItemInfo_Click(Nothing, Nothing)
            Case "btnWinDashboard"
                MenuItemDashboard_Click(Nothing, Nothing)
            Case "btnDataLogger"
                MenuItemDataLogger_Click(Nothing, Nothing)
            Case "btnPlcEditor"
                MenuItemPLCEditor_Click(Nothing, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Menu icons always come from the 16-pixel set, whatever bMenuBar24Or16 holds. All assignments
    ''' share one Try, so an exception stops the remaining items from getting an icon or
    ''' availability.
    ''' </summary>
    Public Sub InitMenu()
        ' alle menüeinträge mit icons versehen

        Try
            MenuItemLoadParam.Image = My.ResourcesIcons16.MainMenuIcons16.open.ToBitmap()
            MenuItemSaveAll.Image = My.ResourcesIcons16.MainMenuIcons16.save.ToBitmap()
            MenuItemSaveSelection.Image = My.ResourcesIcons16.MainMenuIcons16.save.ToBitmap()
            MenuItemPrintParam.Image = My.ResourcesIcons16.MainMenuIcons16.print.ToBitmap()
            MenuItemLoadProg.Image = My.ResourcesIcons16.MainMenuIcons16.loadprog.ToBitmap()
            MenuItemStartStopComm.Image = My.ResourcesIcons16.MainMenuIcons16.start.ToBitmap()
            MenuItemUDPComm.Image = My.ResourcesIcons16.MainMenuIcons16.can.ToBitmap()
            MenuItemCanComm.Image = My.ResourcesIcons16.MainMenuIcons16.can.ToBitmap()
            MenuItemOffline.Image = My.ResourcesIcons16.MainMenuIcons16.offline.ToBitmap()
            MenuItemAdjustment.Image = My.ResourcesIcons16.MainMenuIcons16.config.ToBitmap()
            MenuItemSaveParam.Image = My.ResourcesIcons16.MainMenuIcons16.savepar.ToBitmap()
            MenuItemToggleMask.Image = My.ResourcesIcons16.MainMenuIcons16.maskon.ToBitmap()
            MenuItemClearMask.Image = My.ResourcesIcons16.MainMenuIcons16.maskdel.ToBitmap()
            MenuItemFilter.Image = My.ResourcesIcons16.MainMenuIcons16.search.ToBitmap()
            MenuItemClickTest.Image = My.ResourcesIcons16.MainMenuIcons16.clicktest.ToBitmap()
            MenuItemAutoAdjust.Image = My.ResourcesIcons16.MainMenuIcons16.adjust.ToBitmap()
            MenuItemAutoKnockAdjust.Image = My.ResourcesIcons16.MainMenuIcons16.knockadjust.ToBitmap()
            MenuItemResetControlUnit.Image = My.ResourcesIcons16.MainMenuIcons16.reset.ToBitmap()
            MenuItemGovernorInfo.Image = My.ResourcesIcons16.MainMenuIcons16.g_info.ToBitmap()
            MenuItemChangePin.Image = My.ResourcesIcons16.MainMenuIcons16.pin.ToBitmap()
            MenuItemClearPin.Image = My.ResourcesIcons16.MainMenuIcons16.pin_del.ToBitmap()
            MenuItemDataLogger.Image = My.ResourcesIcons16.MainMenuIcons16.datalogger.ToBitmap()
            MenuItemPLCEditor.Image = My.ResourcesIcons16.MainMenuIcons16.plcEditor.ToBitmap()
            MenuItemGrafikT.Image = My.ResourcesIcons16.MainMenuIcons16.graphT.ToBitmap()
            MenuItemGrafikX.Image = My.ResourcesIcons16.MainMenuIcons16.graphX.ToBitmap()
            MenuItemCurve.Image = My.ResourcesIcons16.MainMenuIcons16.curve.ToBitmap()
            MenuItemMap.Image = My.ResourcesIcons16.MainMenuIcons16.map.ToBitmap()
            MenuItemMeasCurve.Image = My.ResourcesIcons16.MainMenuIcons16.curve_m.ToBitmap()
            MenuItemMeasMap.Image = My.ResourcesIcons16.MainMenuIcons16.map_m.ToBitmap()
            MenuItemGrafikRecordViewer.Image = My.ResourcesIcons16.MainMenuIcons16.RecordViewer.ToBitmap()
            MenuItemOverview.Image = My.ResourcesIcons16.MainMenuIcons16.over.ToBitmap()
            MenuItemMVC.Image = My.ResourcesIcons16.MainMenuIcons16.mvc.ToBitmap()
            MenuItemMVCurrent.Image = My.ResourcesIcons16.MainMenuIcons16.curr.ToBitmap()
            MenuItemTheseus.Image = My.ResourcesIcons16.MainMenuIcons16.thes.ToBitmap()
            MenuItemPickupOscilloscope.Image = My.ResourcesIcons16.MainMenuIcons16.pickup.ToBitmap()
            MenuItemCurrentErrors.Image = My.ResourcesIcons16.MainMenuIcons16.err.ToBitmap()
            MenuItemStoredErrors.Image = My.ResourcesIcons16.MainMenuIcons16.errsaved.ToBitmap()
            MenuItemOptions.Image = My.ResourcesIcons16.MainMenuIcons16.settings.ToBitmap()
            MenuItemRecorder.Image = My.ResourcesIcons16.MainMenuIcons16.rec.ToBitmap()
            MenuItemEcuTest.Image = My.ResourcesIcons16.MainMenuIcons16.config.ToBitmap()
            MenuItemWinCascade.Image = My.ResourcesIcons16.MainMenuIcons16.cascade.ToBitmap()
            MenuItemWinTile.Image = My.ResourcesIcons16.MainMenuIcons16.tilevert.ToBitmap()
            MenuItemHelpTopicID.Image = My.ResourcesIcons16.MainMenuIcons16.help.ToBitmap()
            MenuItemManualFile.Image = My.ResourcesIcons16.MainMenuIcons16.g_info.ToBitmap()
            MenuItemInfo.Image = My.ResourcesIcons16.MainMenuIcons16.info.ToBitmap()
            MenuItemDashboard.Image = My.ResourcesIcons16.MainMenuIcons16.dashboard.ToBitmap()
            ' The language and configuration editors are offered only when bNORROLIXDevelopment is
            ' True.
            MenuItemLangEdit.Available = IIf(bNORROLIXDevelopment = True, True, False)
            MenuItemConfigEdit.Available = IIf(bNORROLIXDevelopment = True, True, False)
            ' AndAlso short-circuits, so the user-list lookup and the network file check run only
            ' when the earlier conditions hold. The description editor is offered only when all
            ' three are true.
            If bNORROLIXDevelopment AndAlso sParamsDescriptionUsers.Contains(GetUserName()) _
                    AndAlso IO.File.Exists("\\fileserver.example\share$\dev\common\Allgemeines\FenneVik2000\Hilfe\Params.sqlite") Then
                mnuParamsDescriptionEditor.Available = True
            Else
                mnuParamsDescriptionEditor.Available = False
            End If

        Catch ex As Exception
            ' Any failure is shown with its full exception text instead of being raised further.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' bMenuBar24Or16 True selects the 24-pixel resource set, False the 16-pixel set. For example,
    ''' "start" resolves to the start icon from whichever set is chosen.
    ''' </summary>
    Private Function SetMenuBarBmp(sBild As String) As Image
        If bMenuBar24Or16 Then
            ' GetObject returns Nothing for an unknown name. The following ToBitmap call then
            ' throws, and InitMenuBar's Catch handles it.
            Return CType(My.ResourcesIcons24.MainMenuIcons24.ResourceManager.GetObject(sBild).ToBitmap(), Bitmap)
        Else
            Return CType(My.ResourcesIcons16.MainMenuIcons16.ResourceManager.GetObject(sBild).ToBitmap(), Bitmap)
        End If
    End Function

    ''' <summary>
    ''' ImageScalingSize is set to the same size SetMenuBarBmp chooses, so bitmaps are not rescaled.
    ''' </summary>
    Public Sub InitMenuBar()
        Try
            With mbrMain
                If bMenuBar24Or16 Then
                    .ImageScalingSize = New System.Drawing.Size(24, 24)
                Else
                    .ImageScalingSize = New System.Drawing.Size(16, 16)
                End If
                ' Items.Item looks a button up by its Name and returns Nothing when no item has
                ' that name. Setting Image on the result then throws, and the remaining buttons
                ' stay without icons.
                .Items.Item("btnStartStop").Image = SetMenuBarBmp("start")
                .Items.Item("btnOffline").Image = SetMenuBarBmp("offline")
                .Items.Item("btnScanNetwork").Image = SetMenuBarBmp("can")
                .Items.Item("btnAccess").Image = SetMenuBarBmp("noedit")
                .Items.Item("btnLoadParam").Image = SetMenuBarBmp("open")
                .Items.Item("btnSave").Image = SetMenuBarBmp("save")
                .Items.Item("btnPrint").Image = SetMenuBarBmp("print")
                .Items.Item("btnProgInGov").Image = SetMenuBarBmp("loadprog")
                .Items.Item("btnSearch").Image = SetMenuBarBmp("search")
                .Items.Item("btnToggleMask").Image = SetMenuBarBmp("maskon")
                .Items.Item("btnClearMask").Image = SetMenuBarBmp("maskdel")
                .Items.Item("btnSaveParam").Image = SetMenuBarBmp("savepar")
                .Items.Item("btnAutoAdjust").Image = SetMenuBarBmp("adjust")
                .Items.Item("btnClickTest").Image = SetMenuBarBmp("clicktest")
                .Items.Item("btnSetpAdjust").Image = SetMenuBarBmp("adjust")
                .Items.Item("btnAutoKnockAdjust").Image = SetMenuBarBmp("knockadjust")
                .Items.Item("btnReset").Image = SetMenuBarBmp("reset")
                .Items.Item("btnConfig").Image = SetMenuBarBmp("config")
                .Items.Item("btnCurveT").Image = SetMenuBarBmp("graphT")
                .Items.Item("btnCurveX").Image = SetMenuBarBmp("graphX")
                .Items.Item("btnCurve").Image = SetMenuBarBmp("curve")
                .Items.Item("btnMap").Image = SetMenuBarBmp("map")
                .Items.Item("btnErr").Image = SetMenuBarBmp("err")
                .Items.Item("btnErrSaved").Image = SetMenuBarBmp("errsaved")
                .Items.Item("btnOver").Image = SetMenuBarBmp("over")
                .Items.Item("btnMVC").Image = SetMenuBarBmp("mvc")
                .Items.Item("btnThes").Image = SetMenuBarBmp("thes")
                .Items.Item("btnPage").Image = SetMenuBarBmp("work")
                .Items.Item("btnSettings").Image = SetMenuBarBmp("settings")
                .Items.Item("btnHelp").Image = SetMenuBarBmp("help")
                .Items.Item("btnInfo").Image = SetMenuBarBmp("info")
                .Items.Item("btnWinDashboard").Image = SetMenuBarBmp("dashboard")
                .Items.Item("btnDataLogger").Image = SetMenuBarBmp("datalogger")
                .Items.Item("btnComm").Image = SetMenuBarBmp("comm")
                .Items.Item("btnBackToStart").Image = SetMenuBarBmp("back")
                .Items.Item("btnDBViewer").Image = SetMenuBarBmp("RecordViewer")
                .Items.Item("btnPlcEditor").Image = SetMenuBarBmp("plc_Editor")

                mnuSeriell.Visible = True
                mnuUdp.Visible = True
                mnuCan.Visible = True
                mnuRemote.Visible = True

                ' The CAN entry is disabled whenever wCanErrCode is above zero; zero or a negative
                ' code leaves it enabled.
                mnuCan.Enabled = IIf(wCanErrCode > 0, False, True)

                ' Only drop-down items present at this moment get the handler. Each call to
                ' InitMenuBar attaches one more handler per item, so a second call would run
                ' MenuCommDropDownItems_Click twice per click.
                For n As Integer = 0 To btnComm.DropDownItems.Count - 1
                    AddHandler btnComm.DropDownItems(n).Click, AddressOf MenuCommDropDownItems_Click
                Next
            End With

            ' The flag is set only when every step above completed without an exception.
            bInitMenuBar = True

        Catch ex As Exception
            ' Errors are reported in a message box, and bInitMenuBar then keeps its previous
            ' value.
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
