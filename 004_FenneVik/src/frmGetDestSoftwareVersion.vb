' Lets the user pick a target hardware type and then one option within that type. On OK, a number
' tied to the chosen option goes into lGlobalHandOver and wGlobalReturnValue is set to True; on
' Cancel it is set to 0, and both buttons close the form. On load, the form rebuilds its indexed
' control arrays by finding controls whose names end in a number. It then restores the last
' hardware type from the registry, and its CheckedChanged handler shows only that type's frame. On
' every close the selected type index is written back to the registry, so the next load starts on
' it.
Option Explicit On
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports HwParameters.Parameters
Friend Class frmGetDestSoftwareVersion
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True only as the last step of Load.
    ''' </summary>
    Dim bFormIsLoaded As Boolean = False
    ''' <summary>
    ''' Index of the selected hardware type radio button. It is read from the registry in
    ''' LoadIniGetDest, updated by optHardType_CheckedChanged and saved in SaveIniGetDest.
    ''' </summary>
    Dim wTargetIndex As Short

    ''' <summary>
    ''' The help namespace is set again each time the form becomes visible, not only once at load.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        Dim i As Short
        Dim j As Short
        Dim iReturn As Object

        ' If no type button is checked, i ends at 3. No Case matches, so only the return value is
        ' set.
        For i = 0 To 2
            If optHardType(i).Checked = True Then Exit For
        Next

        Select Case i
            Case 0
                ' If no button is checked, j leaves the loop as 9 and Case 9 applies. Button 0 has
                ' no Case, so lGlobalHandOver keeps the 0 set at the end of Load.
                For j = 0 To 8
                    If optHelenos(j).Checked Then Exit For
                Next
                iReturn = 210
                Select Case j
                    Case 1
                        lGlobalHandOver = 18
                    Case 2
                        lGlobalHandOver = 2314
                    Case 3
                        lGlobalHandOver = 6000
                    Case 4
                        lGlobalHandOver = 6100
                    Case 5
                        lGlobalHandOver = 11008
                    Case 6
                        lGlobalHandOver = 15302
                    Case 7
                        lGlobalHandOver = 17108
                    Case 8
                        lGlobalHandOver = 18006
                    Case 9
                        lGlobalHandOver = 29104
                End Select

            Case 1
                ' If no button is checked, j ends at 8, which has no Case. That result and button
                ' 0 both leave lGlobalHandOver unchanged.
                For j = 0 To 7
                    If optPriamos(j).Checked Then Exit For
                Next

                iReturn = 110

                Select Case j
                    Case 1
                        lGlobalHandOver = 1135
                    Case 2
                        lGlobalHandOver = 3022
                    Case 3
                        lGlobalHandOver = 4034
                    Case 4
                        lGlobalHandOver = 4043
                    Case 5
                        lGlobalHandOver = 4235
                    Case 6
                        lGlobalHandOver = 11005
                    Case 7
                        lGlobalHandOver = 30001
                End Select

            Case 2
                ' Same pattern as the other groups: index 0, or no checked button (j ends at 8),
                ' leaves lGlobalHandOver unchanged.
                For j = 0 To 7
                    If optPriamosBB(j).Checked Then Exit For
                Next

                iReturn = 120

                Select Case j
                    Case 1
                        lGlobalHandOver = 2237
                    Case 2
                        lGlobalHandOver = 5223
                    Case 3
                        lGlobalHandOver = 6221
                    Case 4
                        lGlobalHandOver = 11204
                    Case 5
                        lGlobalHandOver = 28201
                    Case 6
                        lGlobalHandOver = 4537
                    Case 7
                        lGlobalHandOver = 4544
                End Select
        End Select

        ' This tells the caller that OK was pressed; Cancel stores 0 instead.
        wGlobalReturnValue = True

        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        wGlobalReturnValue = 0

        Me.Close()
    End Sub

    Private Sub frmGetDestSoftwareVersion_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub

    ''' <summary>
    ''' This runs on every close, whether by OK, by Cancel or from the window itself, so the chosen
    ''' type is always persisted.
    ''' </summary>
    Private Sub frmGetDestSoftwareVersion_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call SaveIniGetDest()
    End Sub


    ''' <summary>
    ''' Attached to each type button in Load rather than through Handles. Unchecking also raises
    ''' CheckedChanged, so only the button becoming checked acts. For example, checking index 2
    ''' stores 2, shows fraTarget(2) and hides and disables frames 0 and 1.
    ''' </summary>
    Private Sub optHardType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        If eventSender.Checked Then

            Dim index As Short = optHardType.GetIndex(eventSender)
            wTargetIndex = index
            fraTarget(index).Visible = True
            fraTarget(index).Enabled = True

            Select Case index
                Case 0
                    fraTarget(1).Visible = False
                    fraTarget(1).Enabled = False
                    fraTarget(2).Visible = False
                    fraTarget(2).Enabled = False
                Case 1
                    fraTarget(0).Visible = False
                    fraTarget(0).Enabled = False
                    fraTarget(2).Visible = False
                    fraTarget(2).Enabled = False
                Case 2
                    fraTarget(1).Visible = False
                    fraTarget(1).Enabled = False
                    fraTarget(0).Visible = False
                    fraTarget(0).Enabled = False
            End Select
        End If

    End Sub

    Private Sub frmGetDestSoftwareVersion_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim wIndex As Short
        Dim oFrame As System.Windows.Forms.GroupBox

        Dim oOptHardType As RadioButton
        Dim oOptHelenos As RadioButton

        Dim oOptPriamos As RadioButton
        Dim oOptPriamosBB As RadioButton


        wIndex = 0

        Do

            ' Looks up "_fraTarget_0", "_fraTarget_1" and so on until a name is not found. Indices
            ' must therefore be consecutive from 0, and anything after a gap is never registered.
            oFrame = ReflectionInfo.GetControlByName("_fraTarget_" & wIndex, Me)

            If Not IsNothing(oFrame) Then

                Me.fraTarget.SetIndex(oFrame, wIndex)
                wIndex = CType(wIndex + 1, Short)
            Else
                Exit Do
            End If

        Loop

        wIndex = 0

        Do

            oOptHardType = ReflectionInfo.GetControlByName("_optHardType_" & wIndex, Me)

            If Not IsNothing(oOptHardType) Then

                Me.optHardType.SetIndex(oOptHardType, wIndex)
                ' The handler is wired only here, so a type button that was not found in this loop
                ' never switches frames.
                AddHandler oOptHardType.CheckedChanged, AddressOf optHardType_CheckedChanged
                wIndex = CType(wIndex + 1, Short)
            Else
                Exit Do
            End If

        Loop

        wIndex = 0

        Do

            oOptHelenos = ReflectionInfo.GetControlByName("_optHelenos_" & wIndex, Me)

            If Not IsNothing(oOptHelenos) Then

                Me.optHelenos.SetIndex(oOptHelenos, wIndex)
                wIndex = CType(wIndex + 1, Short)
            Else
                Exit Do
            End If

        Loop

        wIndex = 0
        Do

            oOptPriamos = ReflectionInfo.GetControlByName("_optPriamos_" & wIndex, Me)

            If Not IsNothing(oOptPriamos) Then

                Me.optPriamos.SetIndex(oOptPriamos, wIndex)
                wIndex = CType(wIndex + 1, Short)
            Else
                Exit Do
            End If

        Loop

        wIndex = 0
        Do

            oOptPriamosBB = ReflectionInfo.GetControlByName("_optPriamosBB_" & wIndex, Me)

            If Not IsNothing(oOptPriamosBB) Then

                Me.optPriamosBB.SetIndex(oOptPriamosBB, wIndex)
                wIndex = CType(wIndex + 1, Short)
            Else
                Exit Do
            End If

        Loop


        ' Button and form captions come from the sLanguage table, using the indices shown.
        SetLanguageText()

        ' This must come after the arrays are built. Checking optHardType(wTargetIndex) on the
        ' next line raises CheckedChanged, which shows the matching frame.
        LoadIniGetDest()

        optHardType(wTargetIndex).Checked = True

        'Setze Anzeigeort
        SetWinStartPos(Me)

        ' The value is cleared after the restore, so OK with option 0 hands back 0 rather than a
        ' value from an earlier use of the dialog.
        lGlobalHandOver = 0

        bFormIsLoaded = True

    End Sub
    Public Sub SetLanguageText()

        SetFormFont(Me, "")

        Me.Text = sLanguage(663)    'Convert NORROLIX-File

        Me.cmdCancel.Text = sLanguage(53)      'cancel
        Me.cmdOk.Text = sLanguage(51)          'Ok 

    End Sub

    Public Sub LoadIniGetDest()

        Dim sRegPath As String

        sRegPath = "Destination"
        ' The stored type index is read under the "Destination" key, with 0 passed as the default.
        ' It is then limited to the range 0 to wMaxCurveCount.
        wTargetIndex = GetRegistry(sRegPath, "Target", 0)
        ValueRangeChecking(wTargetIndex, 0, wMaxCurveCount)

    End Sub

    Public Sub SaveIniGetDest()

        Dim sRegPath As String

        sRegPath = "Destination"
        ' The current type index is written under the same "Destination"/"Target" entry that
        ' LoadIniGetDest reads.
        SetRegistry(sRegPath, "Target", wTargetIndex)

    End Sub
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional lParamChangeNumber As Integer = 0, Optional bParamChangeApply As Boolean = False)

    End Sub

End Class
