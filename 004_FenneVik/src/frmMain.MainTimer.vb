Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>True while MainTimer_Tick runs; a modal window opened inside does not start a second pass.</summary>
    Private bMainLoopActive As Boolean

    ''' <summary>
    ''' The program's main loop (MainTimer, 50 ms). The timer stops while a pass runs; ModalTimer
    ''' and MsgBoxMainTimer start it again while a modal window or message box is open.
    ''' </summary>
    Private Sub MainTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MainTimer.Tick
        If bMainLoopActive Then Exit Sub
        bMainLoopActive = True
        MainTimer.Stop()
        Try
            ' Regler > Verbindung herstellen / F5: once the link is up or down, the graph windows
            ' follow it and the status line, title and menus show the new state.
            If bStartF5Task Then
                bStartF5Task = False
                If bOnline Then
                    SetAllGrafikOnline()
                    SetStatus(2)
                Else
                    SetAllGrafikOffline()
                    SetStatus(0)
                End If
            End If

            ' The graph windows' buttons only set their command flags; the windows act on them here.
            If bGrafikTActive AndAlso gfrmGraphT IsNot Nothing Then gfrmGraphT.MainLoop()
            If bGrafikXActive AndAlso gfrmGraphX IsNot Nothing Then gfrmGraphX.MainLoop()

            ' Online, each open window with a MainLoop exchanges its data with the unit.
            If bOnline And Not bComInit Then
                ' Regler > Messwerte aktualisieren: each pass reads the next measurement of the visible list.
                If bUpdateMeasurements Then UpdateVisibleMeasurements(GetActivChildForm())
                For Each oForm As Form In Me.MdiChildren
                    If oForm Is gfrmGraphT OrElse oForm Is gfrmGraphX Then Continue For
                    Dim oMethod As Reflection.MethodInfo = oForm.GetType().GetMethod("MainLoop", Type.EmptyTypes)
                    If oMethod IsNot Nothing Then oMethod.Invoke(oForm, Nothing)
                    If Not bOnline Then Exit For
                Next
                ' The dashboard (a WinDashboard form, no MainLoop) reads its measurement sets here.
                If frmDash IsNot Nothing AndAlso bOnline Then DashboardLoop()
            End If

            ' Error display in the status line: the number of current errors, shown while online.
            If bNewError Or (lblError.Visible <> (bOnline And wErrorCount > 0)) Then
                bNewError = False
                If bOnline And wErrorCount > 0 Then
                    lblError.Text = sLanguage(206) & ": " & CStr(wErrorCount)
                    lblError.Visible = True
                Else
                    lblError.Visible = False
                End If
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        Finally
            bMainLoopActive = False
            If Not bFormClosing Then MainTimer.Start()
        End Try
    End Sub

    ''' <summary>True once the main window closes; the main loop then stops.</summary>
    Private ReadOnly Property bFormClosing() As Boolean
        Get
            Return Me.IsDisposed OrElse Me.Disposing
        End Get
    End Property

    ''' <summary>
    ''' Enables the menu items by the link state: the jobs that talk to the control unit only
    ''' online, the link set-up (CAN/UDP connection, without control unit) only offline. The
    ''' common filter item shows its setting by its check mark.
    ''' </summary>
    Public Sub SetMenuOnOffline()
        Try
            For Each oItem As ToolStripItem In New ToolStripItem() {MenuItemUpdateMeas, MenuItemSaveParam, MenuItemSaveConfigData,
                                                                    MenuItemAutoAdjust, MenuItemAutoKnockAdjust, MenuItemSetpointAdjust,
                                                                    MenuItemClearWorkingData, MenuItemResetControlUnit, MenuItemSetClock,
                                                                    MenuItemClearError, MenuItemEraseError, MenuItemEraseProgInGov,
                                                                    MenuItemChangePin, MenuItemClearPin, MenuItemRefOrWorPage}
                oItem.Enabled = bOnline
            Next
            For Each oItem As ToolStripItem In New ToolStripItem() {MenuItemCanComm, MenuItemUDPComm, MenuItemOffline}
                oItem.Enabled = Not bOnline
            Next
            MenuItemCommonFilterOnOff.Checked = bCommonListFilter
            ' Items hidden for this unit stay disabled.
            SetToolStripItems(mnuMain.Items)
            SetMenuBarOnOffline()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>The toolbar buttons of the same jobs follow the link state like their menu items.</summary>
    Public Sub SetMenuBarOnOffline()
        Try
            With mbrMain
                For Each sName As String In New String() {"btnSaveParam", "btnAutoAdjust", "btnAutoKnockAdjust", "btnSetpAdjust", "btnReset"}
                    If .Items.ContainsKey(sName) Then .Items(sName).Enabled = bOnline
                Next
                For Each sName As String In New String() {"btnOffline", "btnScanNetwork"}
                    If .Items.ContainsKey(sName) Then .Items(sName).Enabled = Not bOnline
                Next
            End With
        Catch ex As Exception
            Debug.WriteLine(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' A file dropped on the program (MainModule.FileDrop, on a worker thread): recorder
    ''' databases open in the record viewer, parameter value files load like a recent file of
    ''' the load button. The work runs on the window's thread.
    ''' </summary>
    Public Sub LoadFile(ByVal sFileName As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf LoadFile), sFileName)
            Exit Sub
        End If
        Select Case IO.Path.GetExtension(sFileName).ToLower
            Case ".recdb"
                ShowRecoderDBFile(sFileName)
            Case ".norrolix", ".hzc"
                sFileDlg(eFileDlg.eLoadParam).sPath = GetPath(sFileName)
                sFileDlg(eFileDlg.eLoadParam).sFileName = GetFilename(sFileName)
                Call ParamValuesLoad(False, False, False)
        End Select
    End Sub

End Class
