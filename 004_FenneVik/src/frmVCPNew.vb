' Displays sampled voltage, current and power curves of a chosen phase on one chart, with an
' optional harmonic bar chart, keyboard and mouse crosshairs, editable axis limits, printing and
' persisted settings. Capture is driven by outside calls to MainLoop, which reacts to
' bPictureUpdate (set by the start/stop button and connection changes) by reading samples,
' painting and requesting the next one. Axis limits live in sGraphOut and are bounded by sGraph;
' the min/max text boxes, SingleScala, InitPics and SaveIni all read or write them by the same
' axis index. Load must bind the control arrays and size sGraphOut before anything paints, and
' bFormIsLoaded keeps event handlers idle until then.
#Region "Imports"
#End Region


Friend Class frmVCPNew
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set true as the last step of Load; the Resize, CheckedChanged and CheckStateChanged handlers
    ''' test it so that events raised while Load builds the form do nothing.
    ''' </summary>
    Private bFormIsLoaded As Boolean = False

    Private kBackColor As Color = Color.Blue
    Private Const kSamplesPerSecond As Int16 = 2048
    Private kVoltageColor As Color = Color.Black
    Private Const kCurrentColor As Int32 = &HC000
    Private kPowerColor As Color = Color.Red
    ''' <summary>
    ''' User-chosen display limits per axis, indexed 0 time, 1 voltage, 2 current, 3 power, as
    ''' InitPics and SaveIni use them; Load sizes both arrays to four entries.
    ''' </summary>
    Private sGraphOut As sGraphConvert_struct
    ''' <summary>
    ''' Load sizes both arrays of this structure to two entries.
    ''' </summary>
    Private sGraphOutFFT As sGraphConvert_struct
    ''' <summary>
    ''' Six per-axis settings: entries 0 to 3 match the sGraphOut axes, 4 and 5 are the X and Y axes
    ''' of the harmonic chart. fParMin/fParMax are the hard bounds the limit text boxes clamp to,
    ''' and sFormat formats both axis labels and the text box contents.
    ''' </summary>
    Private sGraph(5) As Graph_struct
    ''' <summary>
    ''' Starting point for arrow-key crosshair moves in ProcessCmdKey; the key handler reads these
    ''' but does not write them.
    ''' </summary>
    Private fMouseOldX As Double
    Private fMouseOldY As Double
    ''' <summary>
    ''' Raised on right mouse button down over the chart and cleared on button up.
    ''' </summary>
    Private bMessRelativ As Boolean
    Private bMessRelativInit As Boolean
    Private sVCPParamNo As sVCPParamNo_struct

    Private Structure sVCPParamNo_struct
        Dim lVoltage As Integer
        Dim lCurrent As Integer
        Dim lPower As Integer
        Dim lVoltageResult As Integer
        Dim lCurrentResult As Integer
        Dim lScanPhase As Integer
        Dim lScanActivate As Integer
        Dim lVoltageGain As Integer
        Dim lCurrentGain As Integer
        Dim lVoltageCorr As Integer
        Dim lCurrentCorr As Integer
        Dim lFrequencyNominal As Integer
    End Structure


    ''' <summary>
    ''' Per-axis bounds and display format; see sGraph for how the six entries are assigned.
    ''' </summary>
    Private Structure Graph_struct
        Dim fParMin As Double
        Dim fParMax As Double
        Dim fGridDelta As Double
        Dim sFormat As String
        Dim fMessRelativOffset As Double
    End Structure

#Region "Variablen für VCP"
    ''' <summary>
    ''' True while live capture runs. The start/stop button toggles it and going offline clears it;
    ''' while it is true the keyboard and mouse crosshairs are ignored and the checkboxes cause no
    ''' immediate redraw.
    ''' </summary>
    Private bPictureUpdate As Boolean
    ''' <summary>
    ''' The value of bPictureUpdate seen on the previous MainLoop call, so MainLoop can tell when
    ''' capture has just started or just stopped.
    ''' </summary>
    Private bLastPictureUpdate As Boolean
    ''' <summary>
    ''' Cleared by StartSample each time a new sample is requested; MainLoop paints only when it is
    ''' true.
    ''' </summary>
    Private bGotNewSample As Boolean
    ''' <summary>
    ''' Until this is true the '@' clipboard export is ignored and StartSample skips its 100 ms
    ''' throttle.
    ''' </summary>
    Private bGotFirstSample As Boolean
    Private bSampleRunning As Boolean
    Private fSampleDeltaTime As Double
    ''' <summary>
    ''' Number of valid entries in the sample arrays below; it bounds the clipboard export and the
    ''' number of chart points SingleScala leaves visible.
    ''' </summary>
    Private wSampleCount As Short
    ''' <summary>
    ''' The time, voltage, current, power and raw arrays are parallel: one index is one sample
    ''' across all of them.
    ''' </summary>
    Private fTime() As Double
    Private fVCPCurrent() As Double
    Private fVCPVoltage() As Double
    Private fVCPPower() As Double
    Private fVCPVoltageRaw() As Double
    Private fVCPCurrentRaw() As Double
    ''' <summary>
    ''' OLE colour values for voltage (0), current (1) and power (2), stored as Int32 so they can go
    ''' straight to the registry; ColorFromOle turns them back into Color.
    ''' </summary>
    Private lColor(3) As Int32
    ''' <summary>
    ''' Shown in lblScanRate whenever a new sample arrives; going offline resets it to 0.
    ''' </summary>
    Private lDeltaSampleTime As Int32
    ''' <summary>
    ''' Millisecond timer value used by StartSample's throttle; MainLoop sets it when capture
    ''' starts.
    ''' </summary>
    Private lLastSampleTime As Int32
    ''' <summary>
    ''' Selected index in UpDwn, 0 to 2, where the items are L3, L2, L1 in that order.
    ''' </summary>
    Private wSampleStart As Short
    Private fTimeRange As Double
    Private fVoltageRange As Double
    Private fVoltageRangeFactor As Double
    Private fVoltageCorrFactor As Double
    Private fCurrentRange As Double
    Private fCurrentRangeFactor As Double
    Private fCurrentCorrFactor As Double
    Private fPowerRange As Double
    Private fFourierAmplitudeMax As Double
    Private wFourierSampleCount As Short
    Private wFourierCount As Short
    Private fFFTArray As Double()
    Private sFFT As FFT_struct()
    Private fFFTOrder(100) As Double
    Private fFFTAmplutide(100) As Double
    Private fFourierX() As Double
    Private fFourierY() As Double
    Private fFourierTime As Double
    ''' <summary>
    ''' Off-screen chart used only for printing; RenderReport reloads it from chaGraph on each
    ''' render, so print formatting never alters the visible chart.
    ''' </summary>
    Private chaGraphPrint As New C1.Win.C1Chart.C1Chart
#End Region


    ''' <summary>
    ''' The help file namespace is set again each time the form becomes visible.
    ''' </summary>
    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub

    ''' <summary>
    ''' While capture is stopped, arrow keys move the crosshair by 1 pixel, Shift+arrow by 10 and
    ''' Ctrl+arrow by 100. The modifier is XORed away so the second Select sees a plain arrow; for
    ''' example Shift+Left from (200, 150) gives (190, 150). Other combinations, such as
    ''' Ctrl+Shift+arrow, leave wStep at 0 and do not move anything.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef sMessage As Message, ByVal oKeyData As Keys) As Boolean
        Dim wStep As Short
        Dim fNewX As Double
        Dim fNewY As Double
        If bPictureUpdate = False Then
            wStep = 0
            'advanced mouse control on Desktop
            Select Case oKeyData
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right
                    wStep = 1
                Case Keys.Up Or Keys.Shift, Keys.Down Or Keys.Shift, Keys.Left Or Keys.Shift, Keys.Right Or Keys.Shift
                    wStep = 10
                    ' Clearing the Shift bit leaves the bare arrow code that the direction Select
                    ' below compares against.
                    oKeyData = oKeyData Xor Keys.Shift
                Case Keys.Up Or Keys.Control, Keys.Down Or Keys.Control, Keys.Left Or Keys.Control, Keys.Right Or Keys.Control
                    oKeyData = oKeyData Xor Keys.Control
                    wStep = 100
            End Select
            If wStep > 0 Then
                fNewX = fMouseOldX
                fNewY = fMouseOldY
                Select Case oKeyData
                    Case Keys.Up
                        fNewY = fNewY - wStep
                    Case Keys.Down
                        fNewY = fNewY + wStep
                    Case Keys.Right
                        fNewX = fNewX + wStep
                    Case Keys.Left
                        fNewX = fNewX - wStep
                End Select
                ' CInt rounds the shifted position to the nearest whole pixel.
                CrossHair(New System.Drawing.Point(CInt(fNewX), CInt(fNewY)))
            End If


        End If
        ' oKeyData is ByVal and may have had its modifier stripped above, so the base class
        ' receives the plain arrow key in that case.
        ProcessCmdKey = MyBase.ProcessCmdKey(sMessage, oKeyData)
    End Function
    ''' <summary>
    ''' Polled from outside the form. When capture has just started it resets the sample timer,
    ''' paints once and blanks the four live readouts. On every call while running it reads a sample
    ''' and, if one arrived, shows the interval, repaints and asks for the next one; it also starts
    ''' a request if none is pending. When capture has just stopped it drops the pending-sample
    ''' flag.
    ''' </summary>
    Public Sub MainLoop()
        If bPictureUpdate Then
            If bLastPictureUpdate = False Then
                lLastSampleTime = GetWinMsTimer()
                lDeltaSampleTime = 0
                bLastPictureUpdate = True
                ' Paints the current data once at the start, before any new sample has been read.
                PaintCurve()
                lblActValue(0).Text = ""
                lblActValue(1).Text = ""
                lblActValue(2).Text = ""
                lblActValue(3).Text = ""
            End If
            ReadSample()
            If bGotNewSample Then
                ' The Int32 interval goes to the label text through implicit conversion.
                lblScanRate.Text = lDeltaSampleTime
                PaintCurve()
                ' The next request is issued straight after painting; StartSample's 100 ms
                ' throttle may still hold it back.
                StartSample()
            End If
            If Not bSampleRunning Then
                StartSample()
            End If
        Else
            If bLastPictureUpdate Then
                ' With bSampleRunning cleared, the next time capture starts, the check at the end
                ' of the running branch calls StartSample.
                bSampleRunning = False
                bLastPictureUpdate = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order matters: control arrays are bound first because InitPics and the limit handlers
    ''' index into them, sGraphOut is sized before CheckAndInitVCP, LoadIni and InitPics use it, and
    ''' bFormIsLoaded is set last so that events raised during setup are ignored.
    ''' </summary>
    Private Sub frmVCPNew_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Dim Index As Integer
        Dim ctl As Control

        bLastPictureUpdate = False
        Tag = kVCPNumber

        ' Each loop binds designer controls named with a suffix _0, _1, ... into a control array,
        ' stopping at the first missing number, so a gap in the numbering leaves the later
        ' controls unbound.
        Index = 0
        Do
            ctl = ReflectionInfo.GetControlByName("_lblActValue_" & CStr(Index), Me)
            If Not IsNothing(ctl) Then
                lblActValue.SetIndex(ctl, Index)
                Index = Index + 1
            Else
                Exit Do
            End If
        Loop

        Index = 0
        Do
            ctl = ReflectionInfo.GetControlByName("_lblUnit_" & CStr(Index), Me)
            If Not IsNothing(ctl) Then
                lblUnit.SetIndex(ctl, Index)
                Index = Index + 1
            Else
                Exit Do
            End If
        Loop

        Index = 0
        Do
            ctl = ReflectionInfo.GetControlByName("_lblVCPColor_" & CStr(Index), Me)
            If Not IsNothing(ctl) Then
                lblVCPColor.SetIndex(ctl, Index)
                ' Handlers are attached here because these control arrays are built at run time
                ' rather than wired up by the designer.
                AddHandler ctl.DoubleClick, AddressOf lblVCPColor_DoubleClick
                Index = Index + 1
            Else
                Exit Do
            End If
        Loop

        Index = 0
        Do
            ctl = ReflectionInfo.GetControlByName("_optRightScale_" & CStr(Index), Me)
            If Not IsNothing(ctl) Then
                optRightScale.SetIndex(ctl, Index)
                AddHandler CType(ctl, RadioButton).CheckedChanged, AddressOf optRightScale_CheckedChanged
                Index = Index + 1
            Else
                Exit Do
            End If
        Loop

        Index = 0
        Do
            ctl = ReflectionInfo.GetControlByName("_txtMax_" & CStr(Index), Me)
            If Not IsNothing(ctl) Then
                txtMax.SetIndex(ctl, Index)
                AddHandler ctl.Enter, AddressOf txtMax_Enter
                AddHandler ctl.KeyPress, AddressOf txtMax_KeyPress
                AddHandler ctl.KeyDown, AddressOf txtMax_KeyDown
                AddHandler ctl.Leave, AddressOf txtMax_Leave
                Index = Index + 1
            Else
                Exit Do
            End If
        Loop

        Index = 0
        Do
            ctl = ReflectionInfo.GetControlByName("_txtMin_" & CStr(Index), Me)
            If Not IsNothing(ctl) Then
                txtMin.SetIndex(ctl, Index)
                AddHandler ctl.Enter, AddressOf txtMin_Enter
                AddHandler ctl.KeyPress, AddressOf txtMin_KeyPress
                AddHandler ctl.KeyDown, AddressOf txtMin_KeyDown
                AddHandler ctl.Leave, AddressOf txtMin_Leave
                Index = Index + 1
            Else
                Exit Do
            End If
        Loop

        SetLanguageText()
        ' These series are cleared here; InitPics later adds series back until each group has the
        ' count it needs.
        chaGraph.ChartGroups.Group1.ChartData.SeriesList.Clear()
        chaGraphFourier.ChartGroups.Group0.ChartData.SeriesList.Clear()

        chaGraphFourier.ChartGroups.Group1.ChartData.SeriesList.Clear()
        ' ReDim(3) gives four entries, 0 to 3, one for each chart axis.
        ReDim sGraphOut.fGraphMin(3)
        ReDim sGraphOut.fGraphMax(3)
        ReDim sGraphOutFFT.fGraphMin(1)
        ReDim sGraphOutFFT.fGraphMax(1)

        CheckAndInitVCP()


        LoadIni()

        IniLoadPos(Me, "VCP")

        InitPics()

        ' The text is set to the running caption, sLanguage(14), after SetLanguageText has set the
        ' stopped caption; ConnectionStatusChange checks for this text when going online, so
        ' capture starts automatically if the form opens online.
        cmdStartStop.Text = sLanguage(14)

        If bOnline Then
            ConnectionStatusChange(eCommStatus.eChangeToOnline)
        Else
            ConnectionStatusChange(eCommStatus.eChangeToOffline)
        End If
        ConnectionStatusChange(eCommStatus.eParamAccessChange)

        ' ResizeForm also runs PaintGraphNew, so this performs the first full draw.
        ResizeForm()

        ' bVCPActive must be true before Resize events are allowed to lay the form out.
        bVCPActive = True
        bFormIsLoaded = True
    End Sub

    ''' <summary>
    ''' Pressing '@' once a sample exists copies all samples to the clipboard as tab-separated text.
    ''' The header names four columns, while each row carries six values: time, voltage, current,
    ''' power, raw voltage and raw current. The '@' itself is swallowed.
    ''' </summary>
    Private Sub frmVCPNew_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs) Handles Me.KeyPress
        Dim wAscChar As Short
        Dim lIndex As Short
        Dim sClipBoardText As String

        wAscChar = Asc(eventArgs.KeyChar)
        If wAscChar = Asc("@") And bGotFirstSample Then
            wAscChar = 0

            sClipBoardText = "Time [ms]" & vbTab & "Voltage [V]" & vbTab & "Current [A]" & vbTab & "Power [kW]" & vbCrLf
            ' With wSampleCount at 0 the loop does not run and only the header is copied.
            For lIndex = 0 To wSampleCount - 1
                sClipBoardText = sClipBoardText & fTime(lIndex) & vbTab & fVCPVoltage(lIndex) & vbTab & fVCPCurrent(lIndex) & vbTab & fVCPPower(lIndex) & vbTab & fVCPVoltageRaw(lIndex) & vbTab & fVCPCurrentRaw(lIndex) & vbCrLf
            Next
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(sClipBoardText)
        End If

        ' Consumed keys are replaced with Chr(0) and marked Handled so they do not reach the
        ' control that has focus.
        eventArgs.KeyChar = Chr(wAscChar)
        If wAscChar = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdPrint_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdPrint.Click
        PrintCurve()
    End Sub
    ''' <summary>
    ''' Makes the print chart borderless and transparent, builds the report, then shows it in the
    ''' print preview form modally.
    ''' </summary>
    Private Sub PrintCurve()

        Dim oPrnDoc As New C1.C1Preview.C1PrintDocument
        chaGraphPrint.ChartArea.Style.BackColor = Color.Transparent
        chaGraphPrint.ChartArea.Style.BackColor2 = Color.Transparent
        chaGraphPrint.ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
        chaGraphPrint.BorderStyle = System.Windows.Forms.BorderStyle.None

        chaGraphPrint.BackColor = Color.Transparent
        Dim frmDrP As frmPrint

        ' The timeout is switched off only around RenderReport and switched on again right after
        ' it; keep this pair together if the render step is moved.
        CommChangeTimeOut(False)

        RenderReport(New Drawing.Printing.PrinterSettings, oPrnDoc)

        CommChangeTimeOut(True)

        frmDrP = New frmPrint(oPrnDoc, 1, 2)
        ShowModalWindow(frmDrP)

    End Sub

    ''' <summary>
    ''' Builds one landscape page in millimetres: a header with the product text, program info and
    ''' print time, a footer with customer and system text, two images of the cloned chart, a
    ''' caption and a border rectangle 5 mm inside the page edge.
    ''' </summary>
    Private Sub RenderReport(ByVal prnSet As Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument, Optional ByRef bCopyToClipboard As Boolean = False)
        Dim ctlPreview As New C1.Win.C1Preview.C1PrintPreviewControl
        Dim g As Graphics = ctlPreview.CreateGraphics()
        Dim fText As Double = 0
        Dim fs As FontStyle = FontStyle.Regular

        Dim oRiLogo As New C1.C1Preview.RenderImage
        Dim riMaxPrint As New C1.C1Preview.RenderImage
        Dim rtCaption As New C1.C1Preview.RenderText
        Dim paperWidth, paperHeight, xSize, ySize As Integer
        Dim asxAxis As C1.Win.C1Chart.Axis = chaGraphPrint.ChartArea.AxisX
        Dim asyAxis As C1.Win.C1Chart.Axis = chaGraphPrint.ChartArea.AxisY
        Dim asy2Axis As C1.Win.C1Chart.Axis = chaGraphPrint.ChartArea.AxisY2
        ' TextWidth and TextHeight below measure with this Graphics, so their results are in
        ' millimetres, the same unit as the document.
        g.PageUnit = Drawing.GraphicsUnit.Millimeter

        prnSet.DefaultPageSettings.Landscape = True
        prnSet.DefaultPageSettings.Color = False


        If Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then

            If prnSet.DefaultPageSettings.Landscape = True Then
                ' PaperSize is in hundredths of an inch, and multiplying by 2.54/10 gives
                ' millimetres: Letter 1100 x 850 gives 279 and 216. Landscape is forced just
                ' above, so this branch runs when printers exist, and paperHeight holds the long
                ' edge that the rest of the method uses as the horizontal extent.
                paperHeight = prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10
                paperWidth = prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10
            Else
                paperHeight = prnSet.DefaultPageSettings.PaperSize.Width * 2.54 / 10
                paperWidth = prnSet.DefaultPageSettings.PaperSize.Height * 2.54 / 10
            End If
        Else
            ' Without printers, Letter is assumed: 11 x 25.4 = 279.4 becomes 279 and 8.5 x 25.4 =
            ' 215.9 becomes 216, matching the printer branch.
            paperHeight = 11 * 2.54 * 10
            paperWidth = 8.5 * 2.54 * 10
        End If

        ' The chart gets 99% of the horizontal extent and 70% of the vertical; for Letter, 276 mm
        ' by 151 mm.
        xSize = CInt(paperHeight * 0.99)
        ySize = CInt(paperWidth * 0.7)
        oPrnDoc.Clear()
        oPrnDoc.DefaultUnit = C1.C1Preview.UnitTypeEnum.Mm

        If Drawing.Printing.PrinterSettings.InstalledPrinters.Count > 0 Then
            oPrnDoc.PageLayout.PageSettings.PaperKind = prnSet.DefaultPageSettings.PaperSize.Kind
            oPrnDoc.PageLayout.PageSettings.Color = prnSet.DefaultPageSettings.Color
        Else
            oPrnDoc.PageLayout.PageSettings.PaperKind = Drawing.Printing.PaperKind.Letter
            oPrnDoc.PageLayout.PageSettings.Color = False
        End If

        oPrnDoc.PageLayout.PageSettings.Landscape = True
        oPrnDoc.PageLayout.PageSettings.LeftMargin = 5
        oPrnDoc.PageLayout.PageSettings.TopMargin = 5
        oPrnDoc.PageLayout.PageSettings.RightMargin = 5
        oPrnDoc.PageLayout.PageSettings.BottomMargin = 5

        ' The visible chart is copied into the print chart by serialising it to a string, so the
        ' changes below affect only the printed copy.
        chaGraphPrint.LoadChartFromString(chaGraph.SaveChartToString())

        ' Chart-formatierung--------------------------------------------
        With chaGraphPrint
            .Dock = DockStyle.None
            ' Millimetres become pixels through the preview's DPI: 276 mm at 96 dpi gives about
            ' 1043 pixels.
            .Width = xSize * g.DpiX / 25.4
            .Height = ySize * g.DpiY / 25.4
            .ChartArea.Location = New Point(0, 0)
            .ChartArea.PlotArea.BackColor = Color.White

            .ChartArea.Style.BackColor = Color.White
            .ChartArea.Margins.Bottom = 0
            .ChartArea.Margins.Top = 0
            .ChartArea.Margins.Right = 0
            .ChartArea.Margins.Left = 0
            .ChartArea.Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
            .Style.Border.BorderStyle = C1.Win.C1Chart.BorderStyleEnum.None
            ' Series layout: group 0 series 0 is voltage on the left axis, group 1 series 0 is
            ' current and series 1 is power on the right axis. Group 0 series 1 and 2 are the
            ' crosshair lines, which are always hidden in print.
            If chkVoltage.CheckState = System.Windows.Forms.CheckState.Checked Then
                chaGraphPrint.ChartGroups(0).ChartData(0).Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
                chaGraphPrint.ChartArea.AxisY.Visible = True
            Else
                chaGraphPrint.ChartGroups(0).ChartData(0).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            End If
            If chkCurrent.CheckState = System.Windows.Forms.CheckState.Checked Then
                chaGraphPrint.ChartGroups(1).ChartData(0).Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
                chaGraphPrint.ChartArea.AxisY2.Visible = True
            Else
                chaGraphPrint.ChartGroups(1).ChartData(0).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            End If
            If chkPower.CheckState = System.Windows.Forms.CheckState.Checked Then
                chaGraphPrint.ChartGroups(1).ChartData(1).Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
                chaGraphPrint.ChartArea.AxisY2.Visible = True
            Else
                chaGraphPrint.ChartGroups(1).ChartData(1).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            End If
            chaGraphPrint.ChartGroups(0).ChartData(1).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
            chaGraphPrint.ChartGroups(0).ChartData(2).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide

        End With

        ' Header------------------------------------------
        Dim rt As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable(oPrnDoc)
        fs = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
        rt.Style.Font = New Font(sDesktopFont.sName, 7, fs, GraphicsUnit.Point, sDesktopFont.cCharset)

        rt.RowSizingMode = C1.C1Preview.TableSizingModeEnum.Auto
        'Einzug der Zellen linker rand
        rt.Style.Padding.Top = 2
        rt.Style.Padding.Left = 5
        rt.Style.Padding.Right = 5
        rt.Rows.Count = 2
        rt.Cols(0).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Left
        rt.Cols(1).Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Right
        ' Header row 0 holds the fixed product text on the left and the print time on the right;
        ' row 1 holds the program info.
        rt.Cells(0, 0).Text = "FenneVik"
        rt.Cells(1, 0).Text = ProgramInfo()
        rt.Cells(0, 1).Text = Date.Now()
        oPrnDoc.PageLayout.PageHeader = rt

        ' Footer------------------------------------------
        Dim rtFusszeile As C1.C1Preview.RenderTable = New C1.C1Preview.RenderTable(oPrnDoc)

        fs = GetFontStyle(True, sDesktopFont.bItalic, False, False)
        rtFusszeile.Style.TextAlignHorz = C1.C1Preview.AlignHorzEnum.Center

        rtFusszeile.Style.Padding.All = 2

        rtFusszeile.RowSizingMode = C1.C1Preview.TableSizingModeEnum.Auto
        rtFusszeile.Rows.Count = 3
        rtFusszeile.Rows(0).Style.Font = New Font(sFontTimesNR, 20, fs, GraphicsUnit.Point, sDesktopFont.cCharset)

        rtFusszeile.Cells(0, 0).Text = GetCustomerText

        fs = GetFontStyle(False, sDesktopFont.bItalic, False, False)
        rtFusszeile.Rows(1).Style.Font = New Font(sFontArial, 12, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
        rtFusszeile.Cells(1, 0).Text = sLanguage(16) & ": " & sProperties.sSystemName & "  " & _
            sLanguage(17) & ": " & sProperties.sSoftwareVersionName

        fs = GetFontStyle(False, sDesktopFont.bItalic, False, False)
        rtFusszeile.Rows(2).Style.Font = New Font(sFontArial, 10, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
        ' The third footer row takes the Tag of the last item on a fresh preview control's File
        ' toolbar. If that tag is empty or names a C1PreviewActionEnum member, the row is blanked
        ' and row 1 is replaced by sCommentarForPrintForm when that is set.
        rtFusszeile.Cells(2, 0).Text = ctlPreview.ToolBars.File.ToolStrip.Items(ctlPreview.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString

        If ctlPreview.ToolBars.File.ToolStrip.Items(ctlPreview.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString = "" Or ctlPreview.ToolBars.File.ToolStrip.Items(ctlPreview.ToolBars.File.ToolStrip.Items.Count - 1).Tag.ToString.Contains("C1PreviewActionEnum.") Then
            rtFusszeile.Cells(2, 0).Text = " "
            If ((Not String.IsNullOrEmpty(sCommentarForPrintForm))) Then
                rtFusszeile.Cells(1, 0).Text = sCommentarForPrintForm
            End If
        End If

        oPrnDoc.PageLayout.PageFooter = rtFusszeile
        'Footer ENDE------------------------------------------------------------

        'Start Body --------------------------------------------------

        oPrnDoc.StartDoc()

        Dim riGraphPic As New C1.C1Preview.RenderImage

        ' The first image is the full chart with the visible curves, rendered as a 1000 x 500 EMF
        ' and placed 20 mm from the top.
        riGraphPic.Image = chaGraphPrint.GetImage(System.Drawing.Imaging.ImageFormat.Emf, New Size(1000, 500))
        riGraphPic.X = 0
        riGraphPic.Y = 20

        Dim riGraphFFT As New C1.C1Preview.RenderImage
        ' Nullwerteinstellung hier drin
        chaGraphPrint.ChartArea.AxisY2.GridMajor.Visible = False
        chaGraphPrint.ChartArea.AxisY.GridMajor.Visible = False

        chaGraphPrint.ChartArea.AxisX.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
        chaGraphPrint.ChartArea.AxisX.ValueLabels.Add(1, "1")
        chaGraphPrint.ChartGroups(0).ChartData(1).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
        chaGraphPrint.ChartGroups(1).ChartData(1).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
        chaGraphPrint.ChartGroups(0).ChartData(0).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide

        riGraphFFT.Image = chaGraphPrint.GetImage(System.Drawing.Imaging.ImageFormat.Emf, New Size(1000, 500))
        riGraphFFT.X = 25
        riGraphFFT.Y = 20

        ' The second image is added to the body first, then the full chart, both at a top offset
        ' of 20 mm.
        oPrnDoc.Body.Children.Add(riGraphFFT)
        oPrnDoc.Body.Children.Add(riGraphPic)

        'End Body-----------------------------------------------------

        'Start Max-----------------------------------------------------
        'Max print  Text---------------------------------------------

        fs = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
        rtCaption.Style.Font = New Font(sDesktopFont.sName, 11, fs, GraphicsUnit.Point, sDesktopFont.cCharset)
        ' The caption is centred across the horizontal extent, which paperHeight holds, and set so
        ' it ends just above the 20 mm line where the images start.
        oPrnDoc.RenderDirectText(paperHeight / 2 - TextWidth(rtCaption.Text, g, rtCaption.Style.Font) / 2, 20 - TextHeight(rtCaption.Text, g, rtCaption.Style.Font), rtCaption.Text, Nothing, Nothing, rtCaption.Style)
        ' Border rectangle 5 mm in from each edge, matching the 5 mm page margins; its width comes
        ' from paperHeight because the page is landscape.
        oPrnDoc.RenderDirectRectangle(5, 5, paperHeight - 10, paperWidth - 10, C1.C1Preview.LineDef.Default, Brushes.Transparent)

        'Ende Max-------------------------------------------------------------------

        oPrnDoc.EndDoc()
        ' The document is generated only after EndDoc; the measuring Graphics and the preview
        ' control are disposed after generation.
        oPrnDoc.Generate()
        g.Dispose()
        ctlPreview.Dispose()

    End Sub

    ''' <summary>
    ''' Toggles capture; the shared kVCPHighSpeed flag follows bPictureUpdate. The caption shows
    ''' sLanguage(13) when stopped and sLanguage(14) while running, and starting capture collapses
    ''' the crosshair.
    ''' </summary>
    Private Sub cmdStartStop_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdStartStop.Click
        If bPictureUpdate Then
            bPictureUpdate = False
            kVCPHighSpeed = False
            cmdStartStop.Text = sLanguage(13)
        Else
            bPictureUpdate = True
            kVCPHighSpeed = True
            cmdStartStop.Text = sLanguage(14)
            CrossHairHide()
        End If
    End Sub
    ''' <summary>
    ''' Going offline stops capture but leaves the button caption unchanged, so on return online
    ''' capture resumes if the caption still shows the running state. A version change closes the
    ''' form when sProperties.bGeneratorType is False; the query and parameter-access cases do
    ''' nothing.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Int32 = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Select Case eStatus
            Case eCommStatus.eVersionChange
                If sProperties.bGeneratorType = False Then Me.Close()
            Case eCommStatus.eChangeToOffline
                cmdStartStop.Enabled = False
                UpDwn.Enabled = False
                bPictureUpdate = False
                kVCPHighSpeed = False
                lDeltaSampleTime = 0
            Case eCommStatus.eChangeToOnline
                ' The measurement is set up again before the controls are enabled and any sample
                ' is requested.
                CheckAndInitVCP()
                cmdStartStop.Enabled = True
                UpDwn.Enabled = True
                If cmdStartStop.Text = sLanguage(14) Then
                    bPictureUpdate = True
                    kVCPHighSpeed = True
                    StartSample()
                End If
            Case eCommStatus.eParamAccessChange

            Case eCommStatus.eQueryChangeToOnline

            Case eCommStatus.eQueryChangeToOffline

        End Select
    End Sub
    ''' <summary>
    ''' Sets all captions from the language table and refills the phase selector in the order L3,
    ''' L2, L1. Called from Load before LoadIni, so wSampleStart still holds its initial value at
    ''' that point.
    ''' </summary>
    Public Sub SetLanguageText()
        Me.Text = sLanguage(373)

        fraBorders.Text = sLanguage(378)
        fraSample.Text = sLanguage(1181)
        chkFourier.Text = sLanguage(1182)
        fraCurrentValues.Text = sLanguage(430)
        lblSampleTime.Text = sLanguage(169) & ":"
        lblResolutionCaption.Text = sLanguage(1183) & ":"
        lblTime.Text = sLanguage(377) & ":"
        chkVoltage.Text = sLanguage(374) & ":"
        chkCurrent.Text = sLanguage(375) & ":"
        chkPower.Text = sLanguage(376) & ":"
        cmdPrint.Text = sLanguage(157)
        cmdClose.Text = sLanguage(168)
        If bPictureUpdate = False Then
            cmdStartStop.Text = sLanguage(13)
        Else
            cmdStartStop.Text = sLanguage(14)
        End If

        UpDwn.Items.Clear()
        UpDwn.Items.Add(sLanguage(276) & " L3")
        UpDwn.Items.Add(sLanguage(276) & " L2")
        UpDwn.Items.Add(sLanguage(276) & " L1")
        UpDwn.SelectedIndex = wSampleStart

    End Sub
    ''' <summary>
    ''' Styles the main chart: it makes sure the needed series exist, makes the two crosshair series
    ''' thin and gray, applies the axis limits and formats from sGraphOut and sGraph, and gives the
    ''' right axis either the current or the power scale. The harmonic chart is configured only
    ''' while its checkbox is checked.
    ''' </summary>
    Private Sub InitPics()
        chaGraph.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
        chaGraph.ChartGroups.Group1.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot

        ' These loops only add missing series, so calling InitPics repeatedly never adds extra
        ' series.
        While chaGraph.ChartGroups.Group0.ChartData.SeriesList.Count < 3
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.AddNewSeries()
        End While
        While chaGraph.ChartGroups.Group1.ChartData.SeriesList.Count < 2
            chaGraph.ChartGroups.Group1.ChartData.SeriesList.AddNewSeries()
        End While
        While chaGraphFourier.ChartGroups.Group0.ChartData.SeriesList.Count < 1
            chaGraphFourier.ChartGroups.Group0.ChartData.SeriesList.AddNewSeries()
        End While
        chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(1).LineStyle.Thickness = 1
        chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(1).FillStyle.Color1 = Color.Gray
        chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(1).SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None


        chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).LineStyle.Thickness = 1
        chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).FillStyle.Color1 = Color.Gray
        chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None

        chaGraph.ChartArea.AxisX.AnnoFormatString = sGraph(0).sFormat
        chaGraph.ChartArea.AxisX.Text = "[" & lblUnit(0).Text & "]"
        chaGraph.ChartArea.AxisX.Alignment = StringAlignment.Far
        chaGraph.ChartArea.AxisX.Min = sGraphOut.fGraphMin(0)
        chaGraph.ChartArea.AxisX.Max = sGraphOut.fGraphMax(0)

        chaGraph.ChartArea.AxisY.AnnoFormatString = sGraph(1).sFormat
        chaGraph.ChartArea.AxisY.Text = "[" & lblUnit(1).Text & "]"
        chaGraph.ChartArea.AxisY.Alignment = StringAlignment.Far
        chaGraph.ChartArea.AxisY.ForeColor = ColorFromOle(lColor(0))
        chaGraph.ChartArea.AxisY.Min = sGraphOut.fGraphMin(1)
        chaGraph.ChartArea.AxisY.Max = sGraphOut.fGraphMax(1)

        chaGraph.ChartGroups.Item(0).ChartData.SeriesList.Item(0).FillStyle.Color1 = ColorFromOle(lColor(0))
        chaGraph.ChartGroups.Item(0).ChartData.SeriesList.Item(0).SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
        chaGraph.ChartGroups.Item(0).ChartData.SeriesList.Item(0).LineStyle.Thickness = 2
        chaGraph.ChartGroups.Item(0).ChartData.SeriesList.Item(0).LineStyle.LineJoin = System.Drawing.Drawing2D.LineJoin.Round

        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(0).FillStyle.Color1 = ColorFromOle(lColor(1))
        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(1).FillStyle.Color1 = ColorFromOle(lColor(2))
        ' The right axis takes its label, colour and limits from the curve that owns it;
        ' SingleScala rescales the other curve to fit the same axis.
        If optRightScale(0).Checked = True Then 'current curve on second y axis
            chaGraph.ChartArea.AxisY2.AnnoFormatString = sGraph(2).sFormat
            chaGraph.ChartArea.AxisY2.Text = "[" & lblUnit(2).Text & "]"
            chaGraph.ChartArea.AxisY2.ForeColor = ColorFromOle(lColor(1))
            chaGraph.ChartArea.AxisY2.Min = sGraphOut.fGraphMin(2)
            chaGraph.ChartArea.AxisY2.Max = sGraphOut.fGraphMax(2)
        Else 'power curve on second y axis
            chaGraph.ChartArea.AxisY2.AnnoFormatString = sGraph(3).sFormat
            chaGraph.ChartArea.AxisY2.Text = "[" & lblUnit(3).Text & "]"
            chaGraph.ChartArea.AxisY2.ForeColor = ColorFromOle(lColor(2))
            chaGraph.ChartArea.AxisY2.Min = sGraphOut.fGraphMin(3)
            chaGraph.ChartArea.AxisY2.Max = sGraphOut.fGraphMax(3)
        End If
        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(0).LineStyle.Thickness = 2
        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(0).LineStyle.LineJoin = System.Drawing.Drawing2D.LineJoin.Round
        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(1).LineStyle.Thickness = 2
        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(1).LineStyle.LineJoin = System.Drawing.Drawing2D.LineJoin.Round

        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(0).SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(1).SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
        chaGraph.ChartArea.AxisY2.Alignment = StringAlignment.Far

        If chkFourier.CheckState = CheckState.Checked Then
            chaGraphFourier.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar
            chaGraphFourier.ChartGroups.Group0.Use3D = True
            chaGraphFourier.ChartArea.PlotArea.View3D.Depth = 5
            chaGraphFourier.ChartArea.PlotArea.View3D.Elevation = 10
            chaGraphFourier.ChartArea.PlotArea.View3D.Rotation = 15
            chaGraphFourier.ChartGroups.Group0.Bar.ClusterWidth = 30


            chaGraphFourier.ChartGroups.Item(0).ChartData.SeriesList.Item(0).FillStyle.Color1 = ColorFromOle(&HC0C0C0)

            chaGraphFourier.ChartArea.AxisX.Min = sGraph(4).fParMin
            chaGraphFourier.ChartArea.AxisX.Max = sGraph(4).fParMax
            chaGraphFourier.ChartArea.AxisX.AutoMajor = False
            ' Fifteen major steps across the X range and five across Y: for example a range of 0
            ' to 30 gives a step of 2, and 0 to 100 on Y gives 20.
            chaGraphFourier.ChartArea.AxisX.UnitMajor = (sGraph(4).fParMax - sGraph(4).fParMin) / 15
            chaGraphFourier.ChartArea.AxisX.AnnoFormatString = sGraph(4).sFormat

            chaGraphFourier.ChartArea.AxisY.Min = sGraph(5).fParMin
            chaGraphFourier.ChartArea.AxisY.Max = sGraph(5).fParMax
            chaGraphFourier.ChartArea.AxisY.AutoMajor = False
            chaGraphFourier.ChartArea.AxisY.UnitMajor = (sGraph(5).fParMax - sGraph(5).fParMin) / 5
            chaGraphFourier.ChartArea.AxisY.AnnoFormatString = sGraph(5).sFormat
            chaGraphFourier.ChartArea.AxisY.Origin = 0

            chaGraphFourier.ChartArea.AxisX.Text = ""
            chaGraphFourier.ChartArea.AxisY.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Saves the curve colours, the four axis limit pairs, the selected phase, the four checkbox
    ''' states and which curve owns the right axis, all under one fixed section name. Called when
    ''' the form closes.
    ''' </summary>
    Private Sub SaveIni()
        Dim sSection As String = ""
        sSection = "TheseusVCP"
        Call SetRegistry(sSection, "VoltageColor", lColor(0))
        Call SetRegistry(sSection, "CurrentColor", lColor(1))
        Call SetRegistry(sSection, "PowerColor", lColor(2))
        Call SetRegistry(sSection, "LimitTimeMin", sGraphOut.fGraphMin(0))
        Call SetRegistry(sSection, "LimitTimeMax", sGraphOut.fGraphMax(0))
        Call SetRegistry(sSection, "LimitVoltageMin", sGraphOut.fGraphMin(1))
        Call SetRegistry(sSection, "LimitVoltageMax", sGraphOut.fGraphMax(1))
        Call SetRegistry(sSection, "LimitCurrentMin", sGraphOut.fGraphMin(2))
        Call SetRegistry(sSection, "LimitCurrentMax", sGraphOut.fGraphMax(2))
        Call SetRegistry(sSection, "LimitPowerMin", sGraphOut.fGraphMin(3))
        Call SetRegistry(sSection, "LimitPowerMax", sGraphOut.fGraphMax(3))

        Call SetRegistry(sSection, "SampleStart", wSampleStart)

        Call SetRegistry(sSection, "ShowVoltage", chkVoltage.CheckState)
        Call SetRegistry(sSection, "ShowCurrent", chkCurrent.CheckState)
        Call SetRegistry(sSection, "ShowPower", chkPower.CheckState)
        Call SetRegistry(sSection, "Harmonics", chkFourier.CheckState)

        Call SetRegistry(sSection, "Scala", optRightScale(0).Checked)
    End Sub
    ''' <summary>
    ''' Lays the form out unless the main window or this form is minimized. The options frame sits
    ''' at the bottom, the harmonic chart (when shown) sits 5 px above it, and the main chart fills
    ''' the rest. For example, with client height 600, frame 150 and harmonic chart 100: frame top
    ''' 450, harmonic top 345, main chart height 345.
    ''' </summary>
    Private Sub ResizeForm()
        Dim yOffsetFourier As Integer
        If (gfrmMain.WindowState <> FormWindowState.Minimized) And (Me.WindowState <> FormWindowState.Minimized) Then
            If chkFourier.CheckState = CheckState.Checked Then
                yOffsetFourier = chaGraphFourier.Height
                chaGraphFourier.Visible = True
            Else
                yOffsetFourier = 0
                chaGraphFourier.Visible = False
            End If

            fraOptions.Top = Me.ClientSize.Height - fraOptions.Height
            'Limit Drag Dimension
            Me.MinimumSize = New Size(fraOptions.Width + 2 * SystemInformation.FrameBorderSize.Width, (3 * chaGraphFourier.Height) + fraOptions.Height + (2 * SystemInformation.FrameBorderSize.Width) + SystemInformation.CaptionHeight)
            chaGraph.Height = Me.ClientSize.Height - fraOptions.Height - yOffsetFourier - 5
            ' Subtracting twice the left offset keeps equal margins on the left and right.
            chaGraph.Width = Me.ClientSize.Width - 2 * chaGraph.Left
            chaGraph.Refresh()
            If yOffsetFourier > 0 Then
                chaGraphFourier.Top = fraOptions.Top - chaGraphFourier.Height - 5
                chaGraphFourier.Width = chaGraph.Width

            End If
            ' The chart sizes have changed, so the data, axes and curve are drawn again.
            PaintGraphNew()
        End If

    End Sub

    ''' <summary>
    ''' Ignores resizes until Load has finished, while the form is inactive, or while it is
    ''' minimized.
    ''' </summary>
    Private Sub frmVCPNew_Resize(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Resize
        If bFormIsLoaded = False Then Exit Sub
        If bVCPActive = True And Me.WindowState <> FormWindowState.Minimized Then
            ResizeForm()
        End If
    End Sub


    ''' <summary>
    ''' Saves the window position and settings, then clears the shared flags so that capture and
    ''' resize handling stop.
    ''' </summary>
    Private Sub frmVCPNew_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        IniSavePos(Me, "VCP")
        SaveIni()
        bVCPActive = False
        kVCPHighSpeed = False
    End Sub
    ''' <summary>
    ''' The order matters: SingleScala loads the current and power data into the series, InitPics
    ''' applies styles and axis limits, and PaintCurve draws.
    ''' </summary>
    Private Sub PaintGraphNew()
        SingleScala()

        InitPics()

        PaintCurve()
    End Sub

    Private Sub frmVCPNew_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub


    ''' <summary>
    ''' Switching radio buttons raises this event for both the button being cleared and the one
    ''' being set; acting only when Checked is true gives one redraw per switch.
    ''' </summary>
    Private Sub optRightScale_CheckedChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        If bFormIsLoaded = False Then Exit Sub
        Dim Index As Short

        If eventSender.Checked Then
            Index = optRightScale.GetIndex(CType(eventSender, RadioButton))
            SingleScala()
            InitPics()
        End If
    End Sub
    ''' <summary>
    ''' BeginInvoke defers the select-all until focus handling has finished; if it ran at once, the
    ''' click that gave focus could undo the selection.
    ''' </summary>
    Private Shadows Sub txtMax_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim Index As Short = txtMax.GetIndex(CType(eventSender, TextBox))

        BeginInvoke(New Action(Sub() SelectAllText(txtMax(Index))))
    End Sub
    ''' <summary>
    ''' Up and Down move focus between the boxes and wrap around: with four boxes, Up from box 0
    ''' goes to box 3 and Down from box 3 goes to box 0.
    ''' </summary>
    Private Shadows Sub txtMax_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs)
        Dim Index As Short = txtMax.GetIndex(CType(eventSender, TextBox))

        Select Case eventArgs.KeyCode
            Case System.Windows.Forms.Keys.Up
                If Index = 0 Then
                    Index = txtMax.Count - 1
                Else
                    Index -= 1
                End If
                txtMax(Index).Focus()

            Case System.Windows.Forms.Keys.Down
                If Index = txtMax.Count - 1 Then
                    Index = 0
                Else
                    Index += 1
                End If
                txtMax(Index).Focus()
        End Select

    End Sub
    ''' <summary>
    ''' Leaving the box commits its text as if Return had been pressed, so tabbing away applies or
    ''' reverts the value just as Return does.
    ''' </summary>
    Private Sub txtMax_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim Index As Short = txtMax.GetIndex(CType(eventSender, TextBox))

        txtMax_KeyPress(txtMax(Index), New KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Return)))
    End Sub

    Private Shadows Sub txtMin_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim Index As Short = txtMin.GetIndex(CType(eventSender, TextBox))

        BeginInvoke(New Action(Sub() SelectAllText(txtMin(Index))))

    End Sub
    Private Shadows Sub txtMin_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs)
        Dim Index As Short = txtMin.GetIndex(CType(eventSender, TextBox))

        Select Case eventArgs.KeyCode
            Case System.Windows.Forms.Keys.Up
                If Index = 0 Then
                    Index = txtMin.Count - 1
                Else
                    Index -= 1
                End If
                txtMin(Index).Focus()

            Case System.Windows.Forms.Keys.Down
                If Index = txtMin.Count - 1 Then
                    Index = 0
                Else
                    Index += 1
                End If
                txtMin(Index).Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Only digits, '.', ',', Backspace and Return get through. On Return the text is parsed,
    ''' accepted only if it is below the current maximum of that axis, raised to
    ''' sGraph(Index).fParMin if it is lower, and applied with a redraw only if it differs. The box
    ''' is then reformatted from the stored minimum, so rejected input is put back: with max 100,
    ''' typing 150 shows the old minimum again, and typing 0 with fParMin 10 stores 10.
    ''' </summary>
    Private Sub txtMin_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = txtMin.GetIndex(CType(eventSender, TextBox))
        Dim fNewLimit As Double

        ' Backspace and the carriage-return character are placed inside the Like character class
        ' so they pass the filter along with digits and separators.
        If Not eventArgs.KeyChar Like "[0-9.," & vbBack & ChrW(System.Windows.Forms.Keys.Return) & "]" Then KeyAscii = 0

        ' Keys.Return is 13, the same code as the carriage-return character produced by Enter.
        If KeyAscii = Keys.Return Then
            KeyAscii = 0

            fNewLimit = TextToDouble(txtMin(Index).Text)
            If fNewLimit < sGraphOut.fGraphMax(Index) Then
                If fNewLimit < sGraph(Index).fParMin Then fNewLimit = sGraph(Index).fParMin
                If fNewLimit <> sGraphOut.fGraphMin(Index) Then
                    sGraphOut.fGraphMin(Index) = fNewLimit
                    SingleScala()
                    PaintGraphNew()
                End If
            End If
            txtMin(Index).Text = Format(sGraphOut.fGraphMin(Index), sGraph(Index).sFormat)
            txtMin(Index).SelectAll()
        End If

        ' Return is also swallowed here, so it does not reach the text box as input.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txtMin_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim Index As Short = txtMin.GetIndex(CType(eventSender, TextBox))

        txtMin_KeyPress(txtMin(Index), New KeyPressEventArgs(ChrW(System.Windows.Forms.Keys.Return)))
    End Sub

    ''' <summary>
    ''' Current and power share the right axis. The curve that does not own the axis is scaled by
    ''' the ratio of the two maxima so that its full scale matches the axis. Example: current max
    ''' 50, power max 200, current owns the axis, so power 100 is plotted as 100 x 50 / 200 = 25,
    ''' half height, just as on its own scale. fPower is a scratch copy, so the sample arrays
    ''' themselves stay unscaled.
    ''' </summary>
    Private Sub SingleScala()
        'for each single curve it´s own scala
        Dim fPower(0 To fVCPCurrent.Length - 1) As Double
        ' Zeiten setzen
        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(0).X.CopyDataIn(fTime)
        chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(1).X.CopyDataIn(fTime)
        If optRightScale(0).Checked Then
            Array.Copy(fVCPPower, fPower, fVCPPower.Length)
            For wIndex As Integer = 0 To fPower.Length - 1
                fPower(wIndex) = fPower(wIndex) * sGraphOut.fGraphMax(2) / sGraphOut.fGraphMax(3)
            Next wIndex
            'current curve on second y axis
            chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(1).Y.CopyDataIn(fPower)
            chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(0).Y.CopyDataIn(fVCPCurrent)
        Else
            'power curve on second y axis
            Array.Copy(fVCPCurrent, fPower, fVCPCurrent.Length)
            For wIndex As Integer = 0 To fPower.Length - 1
                fPower(wIndex) = fPower(wIndex) * sGraphOut.fGraphMax(3) / sGraphOut.fGraphMax(2)
            Next wIndex
            chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(0).Y.CopyDataIn(fPower)
            chaGraph.ChartGroups.Item(1).ChartData.SeriesList.Item(1).Y.CopyDataIn(fVCPPower)
        End If
        ' Limits the drawn points of both right-axis series to wSampleCount - 1.
        chaGraph.ChartGroups.Item(1).ChartData.Item(0).PointData.Length = wSampleCount - 1
        chaGraph.ChartGroups.Item(1).ChartData.Item(1).PointData.Length = wSampleCount - 1

    End Sub

    ''' <summary>
    ''' Requests a sample through SetSampleInfo when the governor's current-measurement flag is set,
    ''' when no sample has yet arrived, or when more than 100 ms have passed since lLastSampleTime.
    ''' For example, with the last time at 5000 and the timer at 5080, the request is skipped unless
    ''' one of the other conditions holds.
    ''' </summary>
    Private Sub StartSample()
        bGotNewSample = False

        If sGovernor.bMVCurrentMeasurement Or (bGotFirstSample = False) Or (GetWinMsTimer() - lLastSampleTime) > 100 Then
            SetSampleInfo()
            bSampleRunning = True
        End If

    End Sub

    ''' <summary>
    ''' Wraps the phase index around 0 to 2: -1 becomes 2 and 3 becomes 0. Setting SelectedIndex
    ''' raises SelectedItemChanged, which copies the index into wSampleStart.
    ''' </summary>
    Private Sub SetNewSampleStart(ByVal lNewSampleIndex As Int16)

        If lNewSampleIndex < 0 Then
            lNewSampleIndex = 2
        ElseIf lNewSampleIndex > 2 Then
            lNewSampleIndex = 0
        End If
        UpDwn.SelectedIndex = lNewSampleIndex
    End Sub


    ''' <summary>
    ''' The redraw happens only while capture is stopped; while it runs, this handler does not
    ''' redraw.
    ''' </summary>
    Private Sub chkCurrent_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkCurrent.CheckStateChanged
        If bFormIsLoaded = False Then Exit Sub
        If bPictureUpdate = False Then
            PaintGraphNew()
        End If
    End Sub
    Private Sub chkPower_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkPower.CheckStateChanged
        If bFormIsLoaded = False Then Exit Sub
        If bPictureUpdate = False Then
            PaintGraphNew()
        End If
    End Sub
    Private Sub chkVoltage_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkVoltage.CheckStateChanged
        If bFormIsLoaded = False Then Exit Sub
        If bPictureUpdate = False Then
            PaintGraphNew()
        End If
    End Sub
    ''' <summary>
    ''' The harmonic chart is shown or hidden by ResizeForm, which also changes the main chart
    ''' height to match.
    ''' </summary>
    Private Sub chkFourier_CheckStateChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkFourier.CheckStateChanged
        If bFormIsLoaded = False Then Exit Sub
        ResizeForm()
    End Sub
    ''' <summary>
    ''' Double-clicking a colour swatch opens the colour dialog for that curve, stores the result as
    ''' an OLE value, updates the swatch and redraws.
    ''' </summary>
    Private Sub lblVCPColor_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
        Dim Index As Short = lblVCPColor.GetIndex(CType(eventSender, Label))

        lColor(Index) = GetColor(lColor(Index))
        lblVCPColor(Index).BackColor = ColorFromOle(lColor(Index))
        PaintGraphNew()
    End Sub
    ''' <summary>
    ''' Returns the old colour unless the dialog ends with OK. Afterwards bModalWindowActive is
    ''' recomputed from the forms still open rather than simply cleared, so a modal window that was
    ''' already open stays flagged.
    ''' </summary>
    Private Function GetColor(ByRef lOldColor As Int32) As Int32
        Dim ColorDialog As New Windows.Forms.ColorDialog
        With ColorDialog
            .Color = ColorFromOle(lOldColor)
            GetColor = lOldColor
            bModalWindowActive = True
            If .ShowDialog(gfrmMain) = Windows.Forms.DialogResult.OK Then
                GetColor = ColorTranslator.ToOle(.Color)
            End If
            bModalWindowActive = isModalFormsOpened()
        End With
    End Function


    ''' <summary>
    ''' Deferred for the same reason as in the text boxes: selecting right away on Enter could be
    ''' undone by the focus click.
    ''' </summary>
    Private Sub UpDown_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDwn.Enter
        BeginInvoke(New Action(Sub() UpDwn.Select(0, UpDwn.Text.Length)))

    End Sub
    ''' <summary>
    ''' Right arrow moves to the lower index and Left to the higher, with wrap-around; with items
    ''' L3, L2, L1, Right from L2 selects L3. Every key is marked Handled, so the control's own key
    ''' handling never runs.
    ''' </summary>
    Private Sub UpDwn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UpDwn.KeyDown
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Right
                SetNewSampleStart(wSampleStart - 1)
            Case System.Windows.Forms.Keys.Left
                SetNewSampleStart(wSampleStart + 1)
        End Select

        e.Handled = True
    End Sub
    ''' <summary>
    ''' Typed characters are discarded so the phase can only be chosen from the list.
    ''' </summary>
    Private Sub UpDwn_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UpDwn.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Keeps wSampleStart in step with the selection and reselects the text so it stays
    ''' highlighted.
    ''' </summary>
    Private Sub UpDwn_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpDwn.SelectedItemChanged
        wSampleStart = UpDwn.SelectedIndex
        UpDwn.Select(0, UpDwn.Text.Length)
    End Sub

    ''' <summary>
    ''' Turns the reference cross on or off. The mouse position is converted from screen to chart
    ''' client coordinates and then to data coordinates of group 0. Points 0 and 1 of series 2 form
    ''' a horizontal line across the full X range at the mouse Y, and points 3 and 4 form a vertical
    ''' line across the full Y range at the mouse X; point 2 is left unchanged. Repaint is switched
    ''' off while the points change so the chart redraws once.
    ''' </summary>
    Private Sub RelativeCrossHairOnOff(ByVal bOnOff As Boolean)
        Dim fXWert As Double
        Dim fYWert As Double
        Dim pPoint As Point = MousePosition
        pPoint = chaGraph.PointToClient(pPoint)
        If bOnOff = True Then

            chaGraph.Repaint = False
            chaGraph.ChartGroups(0).CoordToDataCoord(pPoint.X, pPoint.Y, fXWert, fYWert)
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).X.Item(0) = chaGraph.ChartArea.AxisX.Min
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).Y.Item(0) = fYWert
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).X.Item(1) = chaGraph.ChartArea.AxisX.Max
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).Y.Item(1) = fYWert

            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).X.Item(3) = fXWert
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).Y.Item(3) = chaGraph.ChartArea.AxisY.Min
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).X.Item(4) = fXWert
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).Y.Item(4) = chaGraph.ChartArea.AxisY.Max
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).Display = C1.Win.C1Chart.SeriesDisplayEnum.Show

            chaGraph.Repaint = True
        Else
            chaGraph.ChartGroups.Group0.ChartData.SeriesList.Item(2).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
        End If
    End Sub
    ''' <summary>
    ''' Collapses the crosshair series by moving its four line end points to (0, 0); point 2 is not
    ''' touched.
    ''' </summary>
    Private Sub CrossHairHide()
        chaGraph.ChartGroups(0).ChartData.SeriesList.Item(1).X.Item(0) = 0
        chaGraph.ChartGroups(0).ChartData.SeriesList.Item(1).Y.Item(0) = 0
        chaGraph.ChartGroups(0).ChartData.SeriesList.Item(1).X.Item(1) = 0
        chaGraph.ChartGroups(0).ChartData.SeriesList.Item(1).Y.Item(1) = 0
        chaGraph.ChartGroups(0).ChartData.SeriesList.Item(1).X.Item(3) = 0
        chaGraph.ChartGroups(0).ChartData.SeriesList.Item(1).Y.Item(3) = 0
        chaGraph.ChartGroups(0).ChartData.SeriesList.Item(1).X.Item(4) = 0
        chaGraph.ChartGroups(0).ChartData.SeriesList.Item(1).Y.Item(4) = 0
    End Sub
    ''' <summary>
    ''' While capture is stopped, a right-button press sets the relative-measurement flags, places
    ''' the reference cross at the mouse position and updates the crosshair.
    ''' </summary>
    Private Sub chaGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chaGraph.MouseDown
        If bPictureUpdate = False Then
            If e.Button = MouseButtons.Right Then
                bMessRelativInit = True
                bMessRelativ = True
                RelativeCrossHairOnOff(True)
                CrossHair(New System.Drawing.Point(0, 0))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mouse movement updates the crosshair only while capture is stopped.
    ''' </summary>
    Private Sub chaGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chaGraph.MouseMove
        If bPictureUpdate = False Then
            CrossHair(New System.Drawing.Point(0, 0))
        End If
    End Sub
    ''' <summary>
    ''' Releasing the right button hides the reference cross even while capture is running.
    ''' </summary>
    Private Sub chaGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chaGraph.MouseUp
        If e.Button = MouseButtons.Right Then
            RelativeCrossHairOnOff(False)
            bMessRelativ = False
        End If
    End Sub


    ''' <summary>
    ''' As txtMin_KeyPress for the upper limit: only a number passes; Return takes a new maximum above
    ''' the minimum, lowered to the parameter's upper limit if higher, and redraws.
    ''' </summary>
    Private Sub txtMax_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs)
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim Index As Short = txtMax.GetIndex(CType(eventSender, TextBox))
        Dim fNewLimit As Double

        If Not eventArgs.KeyChar Like "[0-9.," & vbBack & ChrW(System.Windows.Forms.Keys.Return) & "]" Then KeyAscii = 0

        If KeyAscii = Keys.Return Then
            KeyAscii = 0

            fNewLimit = TextToDouble(txtMax(Index).Text)
            ' Example: with the axis minimum at 10 and fParMax at 500, typing 800 stores 500,
            ' while typing 5 is rejected and the old maximum is shown again.
            If fNewLimit > sGraphOut.fGraphMin(Index) Then
                If fNewLimit > sGraph(Index).fParMax Then fNewLimit = sGraph(Index).fParMax
                If fNewLimit <> sGraphOut.fGraphMax(Index) Then
                    sGraphOut.fGraphMax(Index) = fNewLimit
                    SingleScala()
                    PaintGraphNew()
                End If
            End If
            txtMax(Index).Text = Format(sGraphOut.fGraphMax(Index), sGraph(Index).sFormat)
            txtMax(Index).SelectAll()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

End Class
