' Dialog that shows the PC's date and time next to the date and time read from the unit's
' real-time clock, and writes PC time plus a chosen offset into that clock. Load checks InitRTC
' and GetRTC before filling the display; on either failure the form closes at once with a message.
' After a successful load a timer refreshes both displays. The up-down control sets the offset in
' half-hour steps and formats it into txtOffset; cmdSetRTC_Click reads the offset from
' fTimeZoneOffset. The form closes itself when the connection goes offline.
Partial Friend Class frmSetClock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Offset in days, added to the OLE Automation value of Now when the clock is written.
    ''' </summary>
    Private fTimeZoneOffset As Double
    ''' <summary>
    ''' Up-down value times 1800; txtOffset_KeyPress divides it by 86400 to get fTimeZoneOffset.
    ''' </summary>
    Private fOffsetMinuten As Double
    ''' <summary>
    ''' Ini section under which the window position is loaded and saved.
    ''' </summary>
    Private Const sIniSection As String = "RTC"

    Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            Me.HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub frmSetClock_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Call GlobalKeyHandler(eventArgs, Me)
    End Sub

    Private Sub frmSetClock_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' Stays 0 if either failure branch runs; only a successful clock read sets it to -1.
        wGlobalReturnValue = 0
        fTimeZoneOffset = 0
        fOffsetMinuten = 0
        Call IniLoadPos(Me, sIniSection)

        If InitRTC() Then 'Echtzeituhr vorhanden
            If GetRTC(True) Then
                Call SetLanguageText()
                txtSystemDate.Text = Today.ToShortDateString()
                txtSystemTime.Text = TimeOfDay.ToLongTimeString()
                Select Case wRTCType
                    Case eRTCTypes.e_M41T56, eRTCTypes.e_DS1302
                        txtRTCDate.Text = Date.FromOADate(sRTC.fDate).ToShortDateString
                        txtRTCTime.Text = Date.FromOADate(sRTC.fTime).ToLongTimeString
                        ' Setting 0 raises ValueChanged only if the value was different, so the
                        ' next line formats the offset text directly either way.
                        updownOffset.Value = 0
                        txtOffset_KeyPress(updownOffset, New System.Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))
                        cmdSetRTC.Enabled = True
                        ' Only these two clock types enable writing and periodic refresh.
                        tmrSetClock.Enabled = True
                End Select
                wGlobalReturnValue = -1

            Else
                ' Shrinking to 0 by 0 keeps the closing form invisible and makes FormClosed skip
                ' saving its position.
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                Me.Size = New Size(0, 0)
                Me.Close()
                MsgBox(sLanguage(801), MsgBoxStyle.Exclamation, sLanguage(791))
            End If
        Else
            'Echtzeituhr nicht vorhanden
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.Size = New Size(0, 0)
            Me.Close()
            MsgBox(sLanguage(796), MsgBoxStyle.Exclamation, sLanguage(791))
        End If
    End Sub

    ''' <summary>
    ''' Only eChangeToOffline is acted on; the other parameters are ignored.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        'aktueller Kommunikationsstatus wurde geändert

        If eStatus = Kommunikation.eCommStatus.eChangeToOffline Then Me.Close()
    End Sub

    Sub SetLanguageText()
        ' Two passes follow: the first changes each font's family and keeps its size, the second
        ' keeps the family and sets size 14.
        Call SetFormFont(Me, "")
        txtSystemDate.Font = New Font(sFontMSSansSerif, txtSystemDate.Font.Size)
        txtSystemTime.Font = New Font(sFontMSSansSerif, txtSystemTime.Font.Size)
        txtRTCDate.Font = New Font(sFontMSSansSerif, txtRTCDate.Font.Size)
        txtRTCTime.Font = New Font(sFontMSSansSerif, txtRTCTime.Font.Size)
        txtOffset.Font = New Font(sFontMSSansSerif, txtOffset.Font.Size)
        lblSystemDate.Font = New Font(sFontMSSansSerif, lblSystemDate.Font.Size)
        lblSystemTime.Font = New Font(sFontMSSansSerif, lblSystemTime.Font.Size)
        lblRTCDate.Font = New Font(sFontMSSansSerif, lblRTCDate.Font.Size)
        lblRTCTime.Font = New Font(sFontMSSansSerif, lblRTCTime.Font.Size)
        lblOffset.Font = New Font(sFontMSSansSerif, lblOffset.Font.Size)

        txtSystemDate.Font = New Font(txtSystemDate.Font.Name, 14)
        txtSystemTime.Font = New Font(txtSystemTime.Font.Name, 14)
        txtRTCDate.Font = New Font(txtRTCDate.Font.Name, 14)
        txtRTCTime.Font = New Font(txtRTCTime.Font.Name, 14)
        txtOffset.Font = New Font(txtOffset.Font.Name, 14)
        lblSystemDate.Font = New Font(lblSystemDate.Font.Name, 14)
        lblSystemTime.Font = New Font(lblSystemTime.Font.Name, 14)
        lblRTCDate.Font = New Font(lblRTCDate.Font.Name, 14)
        lblRTCTime.Font = New Font(lblRTCTime.Font.Name, 14)
        lblOffset.Font = New Font(lblOffset.Font.Name, 14)
        ' The up-down shares txtOffset's Font object.
        updownOffset.Font = txtOffset.Font



        Me.Text = sLanguage(791)
        fraSystemTime.Text = sLanguage(792)
        fraRTCTime.Text = sLanguage(25)

        ' Date and time captions are reused for the system frame and the RTC frame.
        lblSystemDate.Text = " " & sLanguage(794) & ":"
        lblSystemTime.Text = " " & sLanguage(795) & ":"
        lblOffset.Text = " " & sLanguage(802) & ":"
        lblRTCDate.Text = " " & sLanguage(794) & ":"
        lblRTCTime.Text = " " & sLanguage(795) & ":"

        cmdSetRTC.Text = sLanguage(793)
        cmdClose.Text = sLanguage(168)
    End Sub

    Private Sub frmSetClock_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        tmrSetClock.Enabled = False
        ' The load failure paths shrink the form to 0 by 0, so this check stops that size from
        ' being saved.
        If Me.Size.Height > 5 Then Call IniSavePos(Me, sIniSection)
    End Sub

    Private Sub tmrSetClock_Tick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tmrSetClock.Tick
        txtSystemDate.Text = Today.ToShortDateString()
        txtSystemTime.Text = TimeOfDay.ToLongTimeString()
        ' The PC fields update on every tick; the clock is queried only while online and not timed
        ' out.
        If bOnline And Not bTimeOut Then
            If GetRTC(True) Then
                Select Case wRTCType
                    Case eRTCTypes.e_M41T56, eRTCTypes.e_DS1302
                        txtRTCDate.Text = Date.FromOADate(sRTC.fDate).ToShortDateString
                        txtRTCTime.Text = Date.FromOADate(sRTC.fTime).ToLongTimeString
                End Select
            End If
        End If
    End Sub

    Private Sub txtOffset_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOffset.KeyPress
        Dim KeyAscii As Short = CShort(Asc(e.KeyChar))
        ' Only Enter is acted on, and the text is rebuilt from fOffsetMinuten rather than from
        ' what was typed.
        If (KeyAscii = Keys.Enter) Then
            KeyAscii = 0
            ' Example: up-down value 2 gives 3600, so 3600 / 86400 is about 0.041667 days, shown
            ' as "01:00".
            fTimeZoneOffset = fOffsetMinuten / 86400 'Offset in Tagen
            Dim dOffest As Date
            dOffest = Date.FromOADate(fTimeZoneOffset)
            ' For a negative OLE Automation date the time part is taken from the absolute value,
            ' so -0.041667 formats as "01:00" and needs the minus sign added.
            If (fTimeZoneOffset < 0) Then
                txtOffset.Text = "-" & Format(dOffest, "HH:mm")
            Else
                txtOffset.Text = Format(dOffest, "HH:mm")
            End If
            e.Handled = True

        End If

    End Sub

    Private Sub updownOffset_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updownOffset.ValueChanged
        ' Each step is 30 * 60 = 1800; the call below refreshes the text and fTimeZoneOffset as if
        ' Enter were pressed.
        fOffsetMinuten = (updownOffset.Value * 30) * 60 'Offset in Minuten
        txtOffset_KeyPress(updownOffset, New System.Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))
    End Sub

    ''' <summary>
    ''' Sets the unit's clock to the PC time plus the chosen time-zone offset, writing year to second
    ''' into the clock parameters (sRTCNumber), then reads the clock back into the RTC fields.
    ''' </summary>
    Private Sub cmdSetRTC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetRTC.Click
        ' Example: an offset of +1 hour at 10:15:30 PC time gives 11:15:30.
        Dim dNow As Date = Date.FromOADate(Now.ToOADate + fTimeZoneOffset)

        ' Nothing is written unless the clock parameters were initialised.
        If Not sRTCNumber.bRTCInit Then
            MsgBox(sLanguage(801), MsgBoxStyle.Exclamation, sLanguage(791))
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        With sRTCNumber
            SetValue(.wYear, dNow.Year, Me.Handle.ToInt32)
            SetValue(.wMonth, dNow.Month, Me.Handle.ToInt32)
            SetValue(.wDate, dNow.Day, Me.Handle.ToInt32)
            ' Uses the .NET DayOfWeek numbering, Sunday 0 to Saturday 6.
            SetValue(.wWeekDay, CInt(dNow.DayOfWeek), Me.Handle.ToInt32)
            SetValue(.wHour, dNow.Hour, Me.Handle.ToInt32)
            SetValue(.wMinute, dNow.Minute, Me.Handle.ToInt32)
            ' Fields are written year first and second last, each as a separate SetValue call.
            SetValue(.wSecond, dNow.Second, Me.Handle.ToInt32)
        End With
        ' This read-back updates the RTC fields for any clock type, unlike Load and the timer.
        If GetRTC(True) Then
            txtRTCDate.Text = Date.FromOADate(sRTC.fDate).ToShortDateString
            txtRTCTime.Text = Date.FromOADate(sRTC.fTime).ToLongTimeString
        End If
        Cursor.Current = Cursors.Default
    End Sub

End Class
