''' <summary>
''' Dialog for picking a CAN baud rate from a list built out of the lBaudField table. Load clears
''' wGlobalReturnValue to 0, fills the combo box and preselects wCanBaudRateIndex. OK copies the
''' chosen index back to wCanBaudRateIndex and sets wGlobalReturnValue to -1, so a caller can tell
''' OK from Cancel or closing the form.
''' </summary>
Friend Class frmSelectCanBaud
    Inherits System.Windows.Forms.Form

    Private bFormIsLoaded As Boolean = False

    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub
    Private Sub frmSelectCanBaud_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Call GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub frmSelectCanBaud_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim i As Integer

        ' Reset first, so closing the dialog any way but OK leaves 0.
        wGlobalReturnValue = 0

        SetFormFont(Me, "")
        SetWinStartPos(Me)

        SetLanguageText()

        cmbBaudrate.Items.Clear()
        For i = 0 To UBound(lBaudField)
            ' A -1 entry ends the list, and later entries are not shown.
            If (lBaudField(i) = -1) Then Exit For
            ' Each entry is decoded bit by bit. For 263 (&H107): bits 8-13 give 1, so the first
            ' factor is 2*(1+1)=4; the low nibble gives 7 and bits 4-6 give 0, so the second
            ' factor is 3+7+0=10; 16000/40 = "400 kBaud".
            cmbBaudrate.Items.Add(16000 / (2 * ((Int(lBaudField(i) / 256) And &H3F) + 1) * (3 + (lBaudField(i) And &HF) + (Int(lBaudField(i) / 16) And &H7))) & " kBaud")
        Next

        ' The index must be below the item count, or the ComboBox throws.
        cmbBaudrate.SelectedIndex = wCanBaudRateIndex

        bFormIsLoaded = True

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        wCanBaudRateIndex = cmbBaudrate.SelectedIndex
        wGlobalReturnValue = -1
        Me.Close()
    End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

        '   Nothing to do

    End Sub

    Public Sub SetLanguageText()

        Dim sHelp As String

        sHelp = ""

        SetFormFont(Me, "")

        Me.Text = sLanguage(829)

        '   Buttons
        Me.cmdOk.Text = sLanguage(51)
        Me.cmdCancel.Text = sLanguage(53)

        ' The info text depends on whether a baud scan found a rate.
        If eCanBaudScanStatus = eCanBaudScanStatusEnum.eBaudrateFound Then
            sHelp = sLanguage(830)
        Else
            sHelp = Replace(sLanguage(831), "xxx", "FenneVik")
        End If
        sHelp = sHelp & vbNewLine & vbNewLine & sLanguage(832)

        lblBaudInfo.Text = sHelp

    End Sub

    Private Sub picIcon_Paint(sender As Object, e As PaintEventArgs) Handles picIcon.Paint
        Using Icon As New Icon(SystemIcons.Exclamation, 40, 40)
            Using iconBitmap As Bitmap = Icon.ToBitmap()
                e.Graphics.DrawImage(iconBitmap, New Point(0, 0))
            End Using
        End Using
    End Sub
End Class
