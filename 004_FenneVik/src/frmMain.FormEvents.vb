' Runs the main MDI window's start-up and shutdown, plus a few small event and helper handlers.
' Load works through paths, language texts, dongle licence state, saved settings and menus, then
' creates four list child windows and optionally the parametrizing window, shows licence messages,
' starts the timers and may connect at once. Closing closes the other windows in a fixed order,
' and any form that refuses aborts the whole shutdown. Only after that does it stop communication,
' release CAN and save settings. bFormIsLoaded is set as the last step of Load, so Resize and
' VisibleChanged do nothing until start-up has finished without an exception.
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.IO.Ports
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports HwParameters.Parameters
Imports System.Drawing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form-Designer generierter Code"
#End Region

    ''' <summary>
    ''' Returning False for Tab marks the key as unhandled here, so Tab is not used to move focus
    ''' between controls and reaches the focused control's own key handling instead.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
        If keyData = Keys.Tab Then Return False Else Return MyBase.ProcessDialogKey(keyData)
    End Function

    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Dim frm As Form
        Dim lstCloseForms As New List(Of Form)
        Dim lstPromptForms As New List(Of Form)
        Try
            For Each frm In Application.OpenForms
                ' Skips the main form itself and the MDI children, because the children are closed
                ' later in their own order.
                If frm.Name <> AS_module.gfrmMain.Name And Not MdiChildren.Contains(frm) Then
                    ' Forms that may ask the user before closing are kept apart, so a refusal can
                    ' stop the shutdown before anything else is closed.
                    If TypeOf frm Is HwParameters.BasicForm AndAlso DirectCast(frm, HwParameters.BasicForm).PromptBevoreCloseForm Then
                        lstPromptForms.Add(frm)
                    Else
                        lstCloseForms.Add(frm)
                    End If
                End If
            Next
            For Each frm In lstPromptForms
                frm.Close()
                ' bCloseCanceling is read right after Close, so a refusal from that form cancels
                ' the application close and leaves the remaining windows open.
                If DirectCast(frm, HwParameters.BasicForm).bCloseCanceling Then
                    e.Cancel = True
                    Return
                End If
            Next
            If Not Kommunikation.bRefOrWorkPage Then
                ' A result of 2 from the check of changed online parameters aborts the close; for
                ' any other result the changed flag is cleared so shutdown continues.
                If MainModule.CheckParamsOnlineChanged(False) = 2 Then
                    e.Cancel = True
                    Return
                End If
                Definitionen.bParamsOnlineChanged = False
            End If
            ' Copied before the MDI children close, so it holds the state as it was while the
            ' windows were still open.
            Definitionen.bParametrizingWindow = Definitionen.bParametrizing
            ' In VB, CInt(True) is -1, so prompting BasicForms sort before all others; within each
            ' group a higher Tag closes first, and a Tag of Nothing counts as 0. Example: A
            ' (prompting, Tag 2), B (plain form, Tag 5), C (non-prompting BasicForm, Tag 1) get
            ' keys -1, 0 and 0, so they close in the order A, B, C.
            For Each frm In MdiChildren.OrderBy(Function(x) If(GetType(HwParameters.BasicForm).IsAssignableFrom(x.GetType()), CInt(DirectCast(x, HwParameters.BasicForm).PromptBevoreCloseForm), 0)).ThenByDescending(Function(x) CInt(x.Tag))
                ' bProgramEnd is set before the first child whose Tag is below frmLvwListe's
                ' length is closed, so that window's close already runs with the end flag set.
                If frm.Tag IsNot Nothing AndAlso CInt(frm.Tag) < Definitionen.frmLvwListe.Length AndAlso Not Definitionen.bProgramEnd Then Definitionen.bProgramEnd = True
                frm.Close()
                If TypeOf frm Is HwParameters.BasicForm AndAlso DirectCast(frm, HwParameters.BasicForm).bCloseCanceling Then
                    e.Cancel = True
                    Return
                End If
            Next
            For Each frm In lstCloseForms
                frm.Close()
            Next
            ' Reached only when no form refused, so every cleanup step below runs only for a
            ' shutdown that actually goes ahead.
            e.Cancel = False
            Kommunikation.StopCommunication(True, False)
            ' The CAN link is released if it was initialised or used for ECU tests, but never in
            ' the demo version.
            If Kommunikation.bCannInit Or Definitionen.bEcuTestCan Then
                If Not Definitionen.bDemoVersion Then CAN.CanDisconnect()
            End If
            If File.Exists(Definitionen.sTempNorrolixFile) Then File.Delete(Definitionen.sTempNorrolixFile)
            ' SystemEvents are static events that keep their delegates alive, so the handlers are
            ' detached as the main window goes away.
            RemoveHandler SystemEvents.TimeChanged, AddressOf MainModule.SystemTimeChanged
            RemoveHandler SystemEvents.UserPreferenceChanged, AddressOf MainModule.SystemPreferenceChanged
            RemoveHandler SystemEvents.InstalledFontsChanged, AddressOf MainModule.InstalledFontsChanged
            modParamDescription.CloseDescriptionDatabase()
            Files.IniSavePos(AS_module.gfrmMain, "Main")
            Files.SaveIniFile()
            ' The dongle logout comes last, after the settings have been written.
            Hardlock.DongleLogOut()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        Try
            If bFormIsLoaded Then
                If WindowState = FormWindowState.Minimized Then
                    If Definitionen.sWaiting.gfrmWait IsNot Nothing AndAlso Definitionen.sWaiting.gfrmWait.Visible Then
                        ' Invoke runs the change on the thread that owns the wait window's handle;
                        ' dropping TopMost keeps that window from staying above other applications
                        ' while the main window is minimized.
                        Definitionen.sWaiting.gfrmWait.Invoke(Sub() Definitionen.sWaiting.gfrmWait.TopMost = False)
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub frmMain_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If bFormIsLoaded Then
            ' The help file path is assigned each time the window becomes visible after loading.
            If Me.Visible Then HelpProvider1.HelpNamespace = Definitionen.sHelpFile
        End If
    End Sub

    Public Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim aus As Boolean = False
        Dim bDemoMessage, bTimeDongle As Boolean
        Dim sText As String
        Dim iTimeDongleMsg, i As Integer
        Dim rcClient As Definitionen.RECT
        Dim iDongleIds(2) As Integer
        Dim sDriverSetup As String
        Dim sngTop As Single
        Try
            ' The window stays hidden while the start-up checks run.
            Me.Visible = False
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            iDongleIds(0) = 1656
            iDongleIds(1) = 104
            iDongleIds(2) = 180
            bDemoMessage = False
            bTimeDongle = False
            MainModule.InitPath()
            MainModule.IniToRegistry()
            MainModule.GetInstanceNum()
            Files.LoadLanguageText()
            MainModule.CheckDongleDLL()
            Hardlock.InitDongle()
            ' Skipped in the demo version and when no dongle is used; otherwise, for a dongle that
            ' is not time limited, one of the three listed identifiers gets yesterday's date as
            ' expiry and the dongle is logged out and initialised again.
            If Hardlock.bDongleInfoAvailable And Not Definitionen.bDemoVersion And Not Definitionen.bNoDongle Then
                If Hardlock.GetDongleType() <> 0 Then
                    If Not Hardlock.bTimeLimitedVersion Then
                        For i = 0 To iDongleIds.GetUpperBound(0)
                            If iDongleIds(i) = Hardlock.GetIdentifier() Then
                                Hardlock.SetExpiryDate(Files.GetSystemDate() - 1)
                                Hardlock.DongleLogOut()
                                Hardlock.InitDongle()
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
            If Definitionen.bDemoVersion And aus Then
                If Not Definitionen.bInCommandMode Then
                    If Hardlock.bDongleInfoAvailable Then
                        bDemoMessage = True
                    Else
                        Me.Visible = False
                        If Hardlock.bUnknownDongleType Then
                            sText = Replace(Definitionen.sLanguage(844), "xxx", "FenneVik")
                            sText = Replace(sText, "yyy", vbCrLf)
                            MainModule.NORROLIXMsgBox(sText, 48, "FenneVik", -1)
                        Else
                            sDriverSetup = Definitionen.sApplicationPath & "\Drivers\haspdinst_blue_dongle\haspdinst_install_run_as_admin.bat"
                            If File.Exists(sDriverSetup) Then
                                If MainModule.NORROLIXMsgBox(Definitionen.sLanguage(753).Replace("xxx", "FenneVik") & vbCrLf & vbCrLf & Definitionen.sLanguage(2034).Replace("xxx", vbCrLf & vbCrLf), 52, "FenneVik", -1) = 6 Then Process.Start(sDriverSetup)
                            End If
                        End If
                        Hardlock.DongleLogOut()
                        End
                    End If
                Else
                    Hardlock.DongleLogOut()
                    Definitionen.ExitProcess(2027)
                End If
            End If
            MainModule.CheckCanDLL()
            Customer.SetFenneVikVariant()
            ' For a time-limited dongle, an expiry date that has not been reached only sets
            ' bTimeDongle for the reminder further below. Once the date is reached, the user is
            ' told and the program switches to demo mode.
            If Hardlock.bDongleInfoAvailable And Not Definitionen.bNoDongle Then
                If Hardlock.GetDongleType() <> 0 Then
                    If Hardlock.bTimeLimitedVersion Then
                        If Not Files.CheckExpiryDate() Then
                            bTimeDongle = True
                        Else
                            Me.Visible = False
                            MainModule.NORROLIXMsgBox(Replace(Definitionen.sLanguage(762), "xxx", "FenneVik") & vbCrLf & "FenneVik " & Definitionen.sLanguage(712), 48, "FenneVik", -1)
                            Definitionen.bDemoVersion = True
                            bDemoMessage = False
                        End If
                    End If
                End If
            End If
            ' The window position is restored before the ini file is loaded and before the menus
            ' and texts are set up.
            Files.IniLoadPos(Me, "Main")
            Files.LoadIniFile()
            RecentFilesToButton()
            MainModule.GlobalInit()
            MainModule.InitCheckmarks()
            MainModule.InitCrosses()
            MainModule.InitLED()
            SetLanguageText()
            InitMenu()
            InitMenuBar()
            For Each mnuItem As ToolStripMenuItem In mnuMain.Items
                AddHandler mnuItem.EnabledChanged, AddressOf ToolStripMenuItem_EnabledChanged
                MenuItemSetAvailable(mnuItem)
            Next
            MainModule.SetStatus(0)
            ' The window is moved off-screen to y = 10000 while the child windows are created, and
            ' its top is restored afterwards from sngTop.
            sngTop = Me.Top
            Me.Top = 10000
            ' Under Mono, Load runs from the window's own mapping, and making it visible again here
            ' waits forever for a map event that has already come; there it is visible anyway.
            If Environment.OSVersion.Platform <> PlatformID.Unix Then Me.Visible = True
            MenuItemStartStopComm.Enabled = False
            ' LockWindowUpdate suppresses painting of this window until the matching
            ' LockWindowUpdate(0) call below.
            Definitionen.LockWindowUpdate(Me.Handle.ToInt32())
            For i = 0 To 3
                ' The index goes into wGlobalHandOver right before each New, so anything that
                ' reads it while that list window is built sees 0 to 3.
                Definitionen.wGlobalHandOver = CShort(i)
                Definitionen.frmLvwListe(i) = New frmSevList()
                Definitionen.frmLvwListe(i).MdiParent = Me
                Definitionen.frmLvwListe(i).Show()
            Next
            If Definitionen.bParametrizing Then
                AS_module.gfrmParametrizing = New frmParametrizing()
                AS_module.gfrmParametrizing.MdiParent = Me
                AS_module.gfrmParametrizing.Show()
                MenuItemParametrizing.Checked = True
            Else
                MenuItemParametrizing.Checked = False
            End If
            Definitionen.LockWindowUpdate(0)
            Me.Top = CInt(sngTop)
            MenuItemStartStopComm.Enabled = True
            ' The window size minus the client rectangle gives the height and width of the frame
            ' and caption; for example, a height of 600 with a client bottom of 570 gives 30.
            Definitionen.GetClientRect(CInt(Me.Handle), rcClient)
            Definitionen.wWndHeadingHeight = CShort(Me.Height - rcClient.Bottom)
            Definitionen.wWndHeadingWidth = CShort(Me.Width - rcClient.Right)
            If bDemoMessage Then
                If Hardlock.bUnknownDongleType Then
                    sText = Replace(Definitionen.sLanguage(844), "xxx", "FenneVik")
                    sText = Replace(sText, "yyy", vbCrLf)
                    sText = sText & vbCrLf & vbCrLf & "FenneVik " & Definitionen.sLanguage(712)
                Else
                    sText = Definitionen.sLanguage(752).Replace("xxx", "FenneVik")
                End If
                MainModule.NORROLIXMsgBox(sText, 48, "FenneVik", -1)
            End If
            If bTimeDongle Then
                ' A registry value per expiry date records which reminder stage has been reached,
                ' so a new expiry date starts again at stage 0.
                iTimeDongleMsg = modRegistry.GetRegistry("Options", "TimeDongle" & CStr(Hardlock.GetExpiryDate()), 0)
                ValueRangeChecking(iTimeDongleMsg, 0, 2, Nothing, Nothing)
                ' Stage 0 shows the expiry date once and moves to 1. Stage 1 waits until 30 or
                ' fewer days are left, warns once and moves to 2. Stage 2 warns on every start
                ' once 14 or fewer days are left. Example: 20 days left at stage 2 gives no
                ' message, while 10 days left does.
                Select Case iTimeDongleMsg
                    Case 0
                        modRegistry.SetRegistry("Options", "TimeDongle" & CStr(Hardlock.GetExpiryDate()), 1)
                        sText = Replace(Definitionen.sLanguage(841), "xxx", "FenneVik")
                        ' FromOADate reads the expiry as an OLE Automation date, so the day
                        ' differences used below are whole days.
                        sText = Replace(sText, "yyy", Format(DateTime.FromOADate(Hardlock.GetExpiryDate()), "short date")) & vbCrLf & Definitionen.sLanguage(842)
                        MainModule.NORROLIXMsgBox(sText, 48, "FenneVik", -1)
                    Case 1
                        If Not (Hardlock.GetExpiryDate() - Hardlock.GetDongleDate() > 30) Then
                            modRegistry.SetRegistry("Options", "TimeDongle" & CStr(Hardlock.GetExpiryDate()), 2)
                            sText = Replace(Definitionen.sLanguage(843), "xxx", "FenneVik")
                            sText = Replace(sText, "yyy", CStr(Hardlock.GetExpiryDate() - Hardlock.GetDongleDate()))
                            sText = sText & vbCrLf & Definitionen.sLanguage(842)
                            MainModule.NORROLIXMsgBox(sText, 48, "FenneVik", -1)
                        End If
                    Case 2
                        If Not (Hardlock.GetExpiryDate() - Hardlock.GetDongleDate() > 14) Then
                            sText = Replace(Definitionen.sLanguage(843), "xxx", "FenneVik")
                            sText = Replace(sText, "yyy", CStr(Hardlock.GetExpiryDate() - Hardlock.GetDongleDate()))
                            sText = sText & vbCrLf & Definitionen.sLanguage(842)
                            MainModule.NORROLIXMsgBox(sText, 48, "FenneVik", -1)
                        End If
                End Select
            End If
            modParamDescription.OpenDescriptionDatabase()
            If Not Definitionen.bDemoVersion Then
                Seriellkommunikation.CheckUSBToRS232DriverVersion()
                CAN.CheckPEAK_CANDriverVersion()
            End If
            MainTimer.Enabled = True
            MsgBoxMainTimer.Enabled = True
            Definitionen.bProgLoadErr = True
            ' Connects automatically only outside demo and command mode, when auto-connect is on
            ' and wDefComm is 0.
            If Not Definitionen.bDemoVersion And Definitionen.bAutoConnect And Not Definitionen.bInCommandMode And Kommunikation.wDefComm = 0 Then MenuItemStartStopComm_Click(Nothing, Nothing)
            ' Activates the first MDI child found among the open forms.
            For Each frmChild As Form In Application.OpenForms
                If frmChild.IsMdiChild Then
                    frmChild.Activate()
                    Exit For
                End If
            Next
            SelectComm()
            MainModule.LookForUpdate(Me, False)
            ' The update menu item is shown only when an update URL is configured.
            If Definitionen.sUpdateURL <> "" Then MenuItemCheckForUpdate.Available = True
            bFormIsLoaded = True
        Catch ex As Exception
            ' On any exception bFormIsLoaded stays False, so the Resize and VisibleChanged
            ' handlers keep doing nothing.
            MainModule.GlobalErrorHandler()
        End Try
    End Sub

    Public Sub MenuItemClickGraph(Key As String)
        ' Maps a menu item name to a simulated click on that item; names not listed here do
        ' nothing.
        Select Case Key
            Case "MenuItemGrafikT"
                MenuItemGrafikT.PerformClick()
            Case "MenuItemGrafikRecordViewer"
                MenuItemGrafikRecordViewer.PerformClick()
        End Select
    End Sub

    Public Sub ConnectionStatusChange(eStatus As Object, Optional lParamChangeNumber As Integer = 0, Optional bParamChangeApply As Boolean = False)
        ' The parameter value box is enabled only when version initialisation is done, full UDP
        ' access is granted and no measurement is selected.
        If Not Definitionen.bVersionInit Or Not modUDP.bFullAccess Or Definitionen.bMeasurementSelected Then
            txtParaValue.Enabled = False
        Else
            txtParaValue.Enabled = True
        End If
    End Sub

End Class
