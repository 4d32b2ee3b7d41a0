' Dialog for editing a trigger: which channel it watches, its level, its edge and whether it is
' on. Load reads a shared array from vGlobalHandOver, where slots 0 to 19 flag each channel as on,
' 20 holds the chosen channel, 21 the level text, 22 the on flag and 23 the edge. Only switched-on
' channels are listed. On closing, vGlobalHandOver is rebuilt as four slots: channel index, level,
' rising-edge flag and check state.
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSetTrigger
    Inherits System.Windows.Forms.Form

    Private bFormIsLoaded As Boolean = False
    Private vTrigger As Object
    Private fTriggerValue As Double
    Private bTriggerEdge As Boolean
    ''' <summary>
    ''' Scratch list entry, reused to build combo items and to read the selected one back.
    ''' </summary>
    Private sCmbSelected As Comboboxstructur

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            Me.HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        ' Unload this form
        Me.Close()
    End Sub

    Private Sub frmSetTrigger_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles Me.KeyDown
        Call GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub frmSetTrigger_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim ctlIndex As Integer
        Dim lMaxTrigger As Integer
        Dim cBox As RadioButton

        Cursor.Current = Cursors.WaitCursor   'Mauszeiger Sanduhr


        ' Registers the radio buttons _optTriggerEdge_0, _1 and so on by index, stopping at the
        ' first name not found.
        i = 0
        Do
            cBox = ReflectionInfo.GetControlByName("_optTriggerEdge_" & i, Me)

            If Not VB.IsNothing(cBox) Then  'Control-Array durchlaufen
                optTriggerEdge.SetIndex(cBox, i)
                i += 1
            Else
                Exit Do
            End If
        Loop

        Call SetLanguageText()   'Text aus Sprachdatei laden + Maskenschrift
        Call FormInMonitor(Me)
        vTrigger = vGlobalHandOver

        If vTrigger(23) = False Then
            optTriggerEdge(0).Checked = False
            optTriggerEdge(1).Checked = True
        Else
            optTriggerEdge(0).Checked = True  'rising edge
            optTriggerEdge(1).Checked = False
        End If

        If vTrigger(22) = True Then
            chkTriggerEnabled.CheckState = System.Windows.Forms.CheckState.Checked  'Trigger an
        Else
            chkTriggerEnabled.CheckState = System.Windows.Forms.CheckState.Unchecked ' Trigger aus
        End If

        cmbTriggerSource.Items.Clear()

        ' An empty menu replaces the text box's default right-click menu.
        txtLevel.ContextMenu = New ContextMenu()  'leeres Kontextmenü anheften

        ' The original selection is kept here, so later decrements of vTrigger(20) do not change
        ' the comparison below.
        lMaxTrigger = vTrigger(20)

        ' Each switched-off channel at or below the chosen one lowers vTrigger(20) by one, turning
        ' a channel index into a list position. Example: channels 0, 1 and 3 on, 2 off, chosen 3:
        ' vTrigger(20) becomes 2, and list position 2 holds channel 3.
        For ctlIndex = 0 To 19
            If vTrigger(ctlIndex) <> 0 Then
                'nur eingeschaltete Kanaele auflisten !
                sCmbSelected.sListName = ctlIndex + 1 'label
                sCmbSelected.lItemdata = ctlIndex     'zeigt auf item
                cmbTriggerSource.Items.Add(sCmbSelected)
            Else
                If lMaxTrigger >= ctlIndex Then  'falls der ausgewählte Kanal momentan deaktiviert
                    vTrigger(20) = vTrigger(20) - 1
                End If
            End If
        Next ctlIndex

        If cmbTriggerSource.Items.Count > 0 Then
            ' A result below zero, for example when channel 0 was chosen but is off, falls back to
            ' the first entry.
            If vTrigger(20) > -1 Then
                cmbTriggerSource.SelectedIndex = vTrigger(20)
            Else
                cmbTriggerSource.SelectedIndex = 0   'zeigt auf listenindex
            End If
        End If

        fTriggerValue = TextToDouble(vTrigger(21))

        If cmbTriggerSource.Items.Count > 0 Then
            sCmbSelected = cmbTriggerSource.Items(cmbTriggerSource.SelectedIndex)
            ctlIndex = sCmbSelected.lItemdata
            Call ShowTrigger(ctlIndex)
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default   'Mauszeiger Normalform
        bFormIsLoaded = True
    End Sub

#Region "Init"

    Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

    End Sub
    Sub SetLanguageText()
        Call SetFormFont(Me)
        Me.Text = sLanguage(444)
        chkTriggerEnabled.Text = sLanguage(445)
        fraTriggerSource.Text = sLanguage(446)
        lblChannel.Text = sLanguage(447)
        lblLevel.Text = sLanguage(448)
        fraTriggerEdge.Text = sLanguage(449)
        optTriggerEdge(0).Text = sLanguage(450)
        optTriggerEdge(1).Text = sLanguage(451)
        cmdClose.Text = sLanguage(168)
    End Sub
#End Region

    Private Sub frmSetTrigger_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The array always ends with four slots. With an empty list they are left at their ReDim
        ' defaults.
        ReDim vGlobalHandOver(3)

        If cmbTriggerSource.Items.Count > 0 Then
            sCmbSelected = cmbTriggerSource.Items(cmbTriggerSource.SelectedIndex)

            vGlobalHandOver(0) = sCmbSelected.lItemdata
            vGlobalHandOver(1) = fTriggerValue
            vGlobalHandOver(2) = optTriggerEdge(0).Checked
            ' This stores the CheckState value, not a Boolean.
            vGlobalHandOver(3) = chkTriggerEnabled.CheckState
        End If
    End Sub

    Private Sub txtLevel_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtLevel.Enter
        ' Queued with BeginInvoke, so selecting all the text runs after the Enter event has
        ' finished.
        Me.BeginInvoke(New Action(Sub()
                                      Call SelectAllText(txtLevel)
                                  End Sub))
    End Sub

    Private Sub txtLevel_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtLevel.Leave
        ' Leaving the box acts like pressing Enter (character 13), so the typed level is committed
        ' either way.
        Call txtLevel_KeyPress(txtLevel, New KeyPressEventArgs(CChar(ChrW(13))))
    End Sub


    ''' <summary>
    ''' Shows the chosen channel's trigger level and unit.
    ''' </summary>
    Private Sub cmbTriggerSource_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        ' Skips updates while Load is still filling the list and choosing an entry.
        If Not bFormIsLoaded Or cmbTriggerSource.SelectedIndex < 0 Then Exit Sub
        sCmbSelected = cmbTriggerSource.Items(cmbTriggerSource.SelectedIndex)
        Call ShowTrigger(sCmbSelected.lItemdata)
    End Sub

    ''' <summary>
    ''' A signed number; Enter takes it as the trigger level handed back on closing.
    ''' </summary>
    Private Sub txtLevel_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs)
        ' Text that is not numeric leaves fTriggerValue unchanged, and the box is reset to the
        ' last accepted value.
        If NumericKeyPress(txtLevel, eventArgs) Then
            If IsNumeric(txtLevel.Text) Then fTriggerValue = TextToDouble(txtLevel.Text)
            txtLevel.Text = CStr(fTriggerValue)
            txtLevel.SelectAll()
        End If
    End Sub


    ''' <summary>
    ''' Shows the trigger level for the chosen graph channel (ctlIndex, 0 to 19).
    ''' </summary>
    Private Sub ShowTrigger(ByVal ctlIndex As Integer)
        ' One level is kept for all channels. Only the channel number in the label changes, for
        ' example ctlIndex 3 gives "(4)".
        txtLevel.Text = CStr(fTriggerValue)
        lblLevel.Text = sLanguage(448) & " (" & CStr(ctlIndex + 1) & ")"
    End Sub

End Class
