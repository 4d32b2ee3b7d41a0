' Event handling for the CANopen configuration form. Focus handling on the baud-rate combo box
' routes leaving through its Enter-key logic. Several buttons delegate to main-menu items so they
' behave exactly like the menu. The EDS export asks for confirmation depending on online state and
' mask or parameter-list state. The switch-function child form is created only while
' bSwitchConfigActive is false and is otherwise brought to the front.
Partial Friend Class frmConfigCANopen
	Inherits HwParameters.BasicForm

    Public WithEvents _lblChangeValues_1 As System.Windows.Forms.Label
    Public WithEvents fraRPDO1 As System.Windows.Forms.GroupBox
    Public WithEvents _lblChangeValues_0 As System.Windows.Forms.Label
    Public WithEvents _fraConfigGeneral_3 As System.Windows.Forms.GroupBox
    Public WithEvents _lblNodeID_0 As System.Windows.Forms.Label
    Public WithEvents lnbPartnerIDKennung As System.Windows.Forms.Label
    Public WithEvents fraTransmit As System.Windows.Forms.GroupBox
    Public WithEvents _txtCanOpenConfig_14 As System.Windows.Forms.TextBox
    Public WithEvents _txtCanOpenConfig_15 As System.Windows.Forms.TextBox
    Public WithEvents lblTPDOEvtTimUnit As System.Windows.Forms.Label
    Public WithEvents lblTPDOEvtTim As System.Windows.Forms.Label
    Public WithEvents lblTPDOInhTimUnit As System.Windows.Forms.Label
	Public WithEvents lblTPDOInhTim As System.Windows.Forms.Label
	Public WithEvents _lblChangeValues_2 As System.Windows.Forms.Label
	Public WithEvents txtEMCYInhibitTime As System.Windows.Forms.TextBox
	Public WithEvents lblEMCYInhibitTimeUnit As System.Windows.Forms.Label
	Public WithEvents lblEMCYInhibitTime As System.Windows.Forms.Label

#Region "Properties"

    ''' <summary>
    ''' The close prompt follows bInit alone; the setter discards assigned values, so the prompt can
    ''' only change through bInit.
    ''' </summary>
    Public Overrides Property PromptBevoreCloseForm As Boolean
        Get
            Return bInit
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
    ''' <summary>
    ''' Funktion prüft, ob die in der Config- und Carddatei eingestellte CANopen Knotenadresse korreckt ist
    ''' </summary>
    Public ReadOnly Property IsConfigForNodeNumberCorrect() As Boolean
        Get
            ' Or (not OrElse) evaluates both checks every time. Only TriState.False on the
            ' extended check fails it, so UseDefault counts as correct when the node number is
            ' missing from the config file.
            If NumberExist(sInOutChannel.lCANopenNodeNo, FILETYP.CONFIGFILE) Or ExistExtendedConfForNodeNumber <> TriState.False Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
#End Region

#Region "Form-Events"
    ''' <summary>
    ''' The help namespace is reassigned on every show, so F1 help uses whatever sHelpFile holds at
    ''' that moment.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub
#End Region

#Region "Control-Events"

#Region "cmbBaudrate"
    Private Sub cmbBaudrate_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBaudrate.Enter
        ' Selecting all text on entry lets typing replace the whole baud-rate value.
        cmbBaudrate.SelectionStart = 0
        cmbBaudrate.SelectionLength = Len(cmbBaudrate.Text)
    End Sub
    Private Sub cmbBaudrate_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBaudrate.Leave
        ' Leaving the box replays an Enter key press (Chr(13)), so the same handling KeyPress
        ' applies on Enter also runs on focus loss.
        cmbBaudrate_KeyPress(cmbBaudrate, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
        cmbBaudrate.SelectionLength = 0
    End Sub
#End Region

#Region "cmdBitColl"
    Private Sub cmdBitColl_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBitColl.Click
        ' Clicking the menu item keeps the button and menu paths identical.
        gfrmMain.MenuItemBitColl.PerformClick()
    End Sub
#End Region

#Region "cmdEDSFile"
    Private Sub cmdEDSFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The index tells the buttons of the shared handler apart, taken from the sender.
        Dim Index As Short = cmdEDSFile.GetIndex(eventSender)
        'Fragen, ob USBDevice dazwischengeschaltet. Dann Info ausgeben das zuvor der USB getrennt werden muss

        If bOnline = False Then
            ' Offline, the export continues only on an explicit Yes; No is the default button, and
            ' "xxx" in the text becomes a line break.
            If NORROLIXMsgBox(Replace(sLanguage(2181), "xxx", vbNewLine) _
            , vbExclamation + vbYesNo + vbDefaultButton2, sLanguage(1208)) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        ' Parameter export (Index 1) asks again unless a mask or parameter list is on and a mask
        ' is selected. For example, bMaskOn True with bMaskSelect False prompts. This branch
        ' always exits, so the save below only runs for the other cases.
        If Index = 1 And Not ((bMaskOn Or bParamList) And bMaskSelect) Then
            If NORROLIXMsgBox(sLanguage(1264), vbExclamation + vbYesNo, Text) = MsgBoxResult.Yes Then
                SaveEDSFile(Index)
            End If
            Exit Sub
        End If
        'Index=0 für Einstellungen; Index=1 für Parameter
        SaveEDSFile(Index)

    End Sub
#End Region

#Region "cmdExplPDOsFile"
    Private Sub cmdExplPDOsFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExplPDOsFile.Click
        ExplicitPDOsFile()
    End Sub
#End Region

#Region "cmdSensor"
    Private Sub cmdSensor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSensor.Click
        gfrmMain.MenuItemSensorConfig.PerformClick()
    End Sub
#End Region
#Region "cmdSwitch"
    Private Sub cmdSwitch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSwitch.Click
        If Not bSwitchConfigActive Then
            ' A fresh form is created each time the switch configuration is not active.
            gfrmConfigSwitchFunctions = New frmConfigSwitchFunctions
            gfrmConfigSwitchFunctions.MdiParent = gfrmMain
            ShowForm(gfrmConfigSwitchFunctions)
            If Not gfrmConfigSwitchFunctions.Enabled Then
                ' The form is re-enabled before Close because Mono does not close a disabled form.
                gfrmConfigSwitchFunctions.Enabled = True   ' Mono closes no disabled form
                gfrmConfigSwitchFunctions.Close()
                NORROLIXMsgBox(sLanguage(946) & vbNewLine & sLanguage(780), vbExclamation, sLanguage(947))
            End If
        Else
            ' When already open but not the active child, a minimized form is only restored,
            ' otherwise it is activated.
            If GetActivChildForm() <> FORMTYP.frmConfigSwitchFunctions Then
                If gfrmConfigSwitchFunctions.WindowState = FormWindowState.Minimized Then
                    gfrmConfigSwitchFunctions.WindowState = FormWindowState.Normal
                Else
                    gfrmConfigSwitchFunctions.Activate()
                End If
            End If
        End If

    End Sub
#End Region

#Region "cmdClose"
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub
#End Region


#End Region
End Class
