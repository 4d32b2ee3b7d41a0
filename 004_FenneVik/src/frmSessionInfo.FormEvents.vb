' Shows session information in a form whose layout depends on the active communication interface
' and on whether CAN was initialised. On load, designer controls named with a numeric suffix are
' registered into indexed control arrays and the lists are prepared. The saved position and
' language texts are then applied, ShowSessionInfo fills the content and ResizeForm arranges the
' frames. ResizeForm reads fraInfo items, so it must run after the fraInfo array has been filled.
' The shared flag bSessionInfoActive is set at the end of a successful load and cleared on close,
' where the position is saved under the same "SessionInfo" key used when loading.
Option Strict Off
Option Explicit On

Partial Friend Class frmSessionInfo
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region 

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' The help file is reassigned each time the form becomes visible, so help always uses the
        ' current value of sHelpFile.
        If Me.Visible Then HelpProvider1.HelpNamespace = sHelpFile
    End Sub

    Private Sub ResizeForm()
        Dim dY As Double

        ' Right-aligns the button frame with the right edge of fraInfo(4) and ends fraInfo(3) 8
        ' short of it. For example, with fraInfo(4) Left 10 and Width 500 and buttons 120 wide,
        ' the buttons get Left 390 and fraInfo(3) at Left 10 gets Width 372.
        fraButtons.Left = fraInfo.Item(4).Left + fraInfo.Item(4).Width - fraButtons.Width
        fraInfo.Item(3).Width = fraButtons.Left - fraInfo.Item(3).Left - 8

        ' The form width follows the right edge of fraInfo(4) plus a margin of 14, whatever the
        ' interface.
        Me.Width = fraInfo.Item(4).Width + fraInfo.Item(4).Left + 14

        ' A CAN interface in demo mode does not enter this branch; it falls through to the last
        ' Else, which hides frames 2 and 5.
        If wDefComm = USED_INTERFACE.iCAN And Not bDemoVersion Then
            'if CAN is initialise show spacially all information
            If bCannInit Then
                'on base fraInfo4 ...this the main information container ...
                'it must be compatible with given width and used added Info6 the CAN box
                fraInfo.Item(5).Visible = True
                fraInfo.Item(6).Visible = True
                fraInfo.Item(2).Visible = False

                With lvwShowCanDevices
                    ' Without second-dongle access, the CAN frame takes the full width of
                    ' fraInfo(4) and the list view sits 18 narrower inside it. Its first column is
                    ' fixed at 50 and gets its caption from language entry 934.
                    If bDemoVersion Or bNoDongle Or Not bSecondDongleAccessAvailable Then
                        fraInfo.Item(6).Width = fraInfo.Item(4).Width
                        fraShowCanDevices.Width = fraInfo.Item(6).Width - 18
                        .Width = fraShowCanDevices.Width
                        .Columns.Item(0).Width = 50
                        .Columns.Item(0).Text = sLanguage(934)
                    End If

                    ' The last column takes whatever width is left after columns 0 and 1, the
                    ' vertical scrollbar and 8 more. For example, 400 - 50 - 100 - 17 - 8 gives
                    ' 225.
                    .Columns.Item(2).Width = .Width - .Columns.Item(0).Width - .Columns.Item(1).Width - SystemInformation.VerticalScrollBarWidth - 8
                End With
            Else
                'show only main information...
                For Each myControl As Control In fraInfo.Item(5).Controls
                    ' Every child of the CAN frame is hidden, and the frame is then shown at the
                    ' height of fraInfo(2) with only the baud caption re-shown.
                    myControl.Visible = False
                Next myControl
                fraInfo.Item(5).Visible = True
                fraInfo.Item(2).Visible = False
                fraInfo.Item(5).Height = fraInfo.Item(2).Height
                lblCanBaudCaption.Visible = True
            End If
        ElseIf wDefComm = USED_INTERFACE.iLPT Then
            fraInfo.Item(2).Visible = True
            fraInfo.Item(5).Visible = False
        Else
            fraInfo.Item(2).Visible = False        'the information box
            fraInfo.Item(5).Visible = False
        End If

        ' This runs whenever the full CAN view is not shown. dY is taken before fraInfo(3) moves
        ' up into the slot of fraInfo(6), so the height becomes the new Top plus dY. For example,
        ' Top 200, fraInfo(0).Top 5, a height of 80 and a heading of 30 give 315.
        If wDefComm <> USED_INTERFACE.iCAN Or Not bCannInit Then
            fraInfo.Item(6).Visible = False
            dY = fraInfo.Item(0).Top + fraInfo.Item(3).Height + wWndHeadingHeight
            fraInfo.Item(3).Top = fraInfo.Item(6).Top
            fraButtons.Top = fraInfo.Item(3).Top + fraInfo.Item(3).Height - fraButtons.Height

            Me.Height = dY + fraInfo.Item(3).Top

            ' Centres the copy button within the width of fraInfo(3). For example, (372 - 100) / 2
            ' gives Left 136.
            cmdFilesInClipboard.Left = (fraInfo.Item(3).Width - cmdFilesInClipboard.Width) / 2
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub frmSessionInfo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Short
            Dim lv As ListViewItem
            Dim ctlCurrent As System.Windows.Forms.Label = Nothing

            ' Each loop probes "_linInfo_0", "_linInfo_1" and so on, registering each label found
            ' at its index. The first missing number ends the loop, so a gap in the numbering
            ' leaves the later controls unregistered.
            i = 0
lab_linInfo:
            ctlCurrent = CType(GetControlByName("_linInfo_" & CStr(i), Me), System.Windows.Forms.Label)
            If Not IsNothing(ctlCurrent) Then
                linInfo.SetIndex(ctlCurrent, i)
                i = i + 1
                GoTo lab_linInfo
            End If

            i = 0
lab_lblShowSW:
            ctlCurrent = CType(GetControlByName("_lblShowSW_" & CStr(i), Me), System.Windows.Forms.Label)
            If Not IsNothing(ctlCurrent) Then
                lblShowSW.SetIndex(ctlCurrent, i)
                i = i + 1
                GoTo lab_lblShowSW
            End If

            i = 0
lab_lblShowMaxLevel:
            ctlCurrent = CType(GetControlByName("_lblShowMaxLevel_" & CStr(i), Me), System.Windows.Forms.Label)
            If Not IsNothing(ctlCurrent) Then
                lblShowMaxLevel.SetIndex(ctlCurrent, i)
                i = i + 1
                GoTo lab_lblShowMaxLevel
            End If

            i = 0
lab_lblAccess:
            ctlCurrent = CType(GetControlByName("_lblAccess_" & CStr(i), Me), System.Windows.Forms.Label)
            If Not IsNothing(ctlCurrent) Then
                lblAccess.SetIndex(ctlCurrent, i)
                i = i + 1
                GoTo lab_lblAccess
            End If

            i = 0
lab_lblAllowedHWVersion:
            ctlCurrent = CType(GetControlByName("_lblAllowedHWVersion_" & CStr(i), Me), System.Windows.Forms.Label)
            If Not IsNothing(ctlCurrent) Then
                lblAllowedHWVersion.SetIndex(ctlCurrent, i)
                i = i + 1
                GoTo lab_lblAllowedHWVersion
            End If

            i = 0
lab_lblAllowedSWVersion:
            ctlCurrent = CType(GetControlByName("_lblAllowedSWVersion_" & CStr(i), Me), System.Windows.Forms.Label)
            If Not IsNothing(ctlCurrent) Then
                lblAllowedSWVersion.SetIndex(ctlCurrent, i)
                i = i + 1
                GoTo lab_lblAllowedSWVersion
            End If

            i = 0
lab_lblBaudrateCan:
            ctlCurrent = CType(GetControlByName("_lblBaudrateCan_" & CStr(i), Me), System.Windows.Forms.Label)
            If Not IsNothing(ctlCurrent) Then
                lblBaudrateCan.SetIndex(ctlCurrent, i)
                i = i + 1
                GoTo lab_lblBaudrateCan
            End If

            i = 0
lab_lblMaxLevel:
            ctlCurrent = CType(GetControlByName("_lblMaxLevel_" & CStr(i), Me), System.Windows.Forms.Label)
            If Not IsNothing(ctlCurrent) Then
                lblMaxLevel.SetIndex(ctlCurrent, i)
                i = i + 1
                GoTo lab_lblMaxLevel
            End If

            i = 0
lab_lblSW:
            ctlCurrent = CType(GetControlByName("_lblSW_" & CStr(i), Me), System.Windows.Forms.Label)
            If Not IsNothing(ctlCurrent) Then
                lblSW.SetIndex(ctlCurrent, i)
                i = i + 1
                GoTo lab_lblSW
            End If

            i = 0
            Dim ctlCurrentf As System.Windows.Forms.Panel = Nothing
lab_fraAccess:
            ctlCurrentf = CType(GetControlByName("_fraAccess_" & CStr(i), Me), System.Windows.Forms.Panel)
            If Not IsNothing(ctlCurrentf) Then
                fraAccess.SetIndex(ctlCurrentf, i)
                i = i + 1
                GoTo lab_fraAccess
            End If

            i = 0
            Dim ctlCurrentFrmInfo As GroupBox = Nothing
lab_fraInfo:
            ' ResizeForm and the rest of the form address these group boxes by index, so fraInfo
            ' has to be filled before them.
            ctlCurrentFrmInfo = CType(GetControlByName("_fraInfo_" & CStr(i), Me), System.Windows.Forms.GroupBox)
            If Not IsNothing(ctlCurrentFrmInfo) Then
                fraInfo.SetIndex(ctlCurrentFrmInfo, i)
                i = i + 1
                GoTo lab_fraInfo
            End If

            InitSevList(_lstShowHW_0)
            InitSevList(_lstShowHW_1)
            InitSevListView(lvwShowCanDevices)

            Me.Tag = kSessionInfo
            lvwShowCanDevices.Items.Clear()

            ' Five blank rows are put in place before ShowSessionInfo runs.
            For i = 0 To 4
                lv = lvwShowCanDevices.Items.Add("")
            Next i

            cmdFilesInClipboard.Image = My.ResourcesIcons16.MainMenuIcons16.copy.ToBitmap

            ' The saved position is restored before the content and layout steps; ResizeForm then
            ' sets Width, and possibly Height, over it.
            IniLoadPos(Me, "SessionInfo")
            SetLanguageText()

            ShowSessionInfo()
            ResizeForm()

            ' The flag is set only when every step above succeeded. Any exception shows its full
            ' text in a message box and leaves the flag unchanged.
            bSessionInfoActive = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    Private Sub frmSessionInfo_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        bSessionInfoActive = False

        ' The position is saved under the same key that IniLoadPos reads on load.
        IniSavePos(Me, "SessionInfo")
    End Sub

    Private Sub frmSessionInfo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Key presses are forwarded to the shared handler together with this form.
        GlobalKeyHandler(eventArgs, Me)
    End Sub
End Class
