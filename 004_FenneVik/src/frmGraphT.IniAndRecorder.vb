' Restores and saves the settings of the time-graph window through modRegistry, keeps the
' time-base box in step with wTimeBase, and passes trigger settings to and from a modal dialog. It
' also replays a loaded recording at a scaled speed and manages the names and size limit of
' recorder files. LoadIniCurveT reads the window-wide values first, then the per-curve values
' through LoadIniParams, or LoadIniParamsFromDB when bLoadFromDB is set. SaveIniCurveT writes the
' same keys back and calls SaveIniParams. A replay is prepared once by LoadRecorderDataAnimation
' and then advanced by repeated AnimateRecorderData calls, which share lAktSavePos, lAnimationLast
' and fGraphTime.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Chart
Imports VB = Microsoft.VisualBasic
Imports System.Data.SQLite
Partial Friend Class frmGraphT
	Inherits HwParameters.BasicForm
#Region "Windows Form Designer generated code "
#End Region

#Region "Membervariables "


	'graph parameters

	'end


#End Region

#Region "NewIni"
    ''' <summary>
    ''' Must run before the grids are used, because it sets wMaxGraph and the grid row counts.
    ''' bLoadInit is set only at the end of the Try, so any exception on the way, for example an
    ''' unparsable saved TimeSpan, leaves it unchanged.
    ''' </summary>
    Public Sub LoadIniCurveT()
        Dim KeyName As String = ""
        Dim x As Short

        Try

            KeyName = "CurveT"
            ' A database load always ignores the saved position. Otherwise the defaults are used
            ' only when IniLoadPos returns False: 796x560, centred horizontally on the main form
            ' and a third of the way down. For a main form 1596 wide, Left = (1596-796)/2 = 400.
            If bLoadFromDB OrElse Not Files.IniLoadPos(Me, KeyName) Then
                Width = 796
                Height = 560
                Left = CInt((AS_module.gfrmMain.Width - Width) / 2)
                Top = CInt((AS_module.gfrmMain.Height - Height) / 3)

            End If

            ' The default is 10, and the value is checked against the range 1..32000.
            wTimeBase = CShort(modRegistry.GetRegistry(KeyName, "Timebase", 10))
            HwParameters.Parameters.ValueRangeChecking(wTimeBase, 1, 32000)
            wTimeBaseOld = wTimeBase
            txtTimeBase.Text = CStr(wTimeBase)

            bDarkBackground = CBool(modRegistry.GetRegistry(KeyName, "DarkBackground", False))


            bMinOffsetOrMinMax = CBool(modRegistry.GetRegistry(KeyName, "MinMaxMode", False))
            ' The mode only decides which language text heads column 4. BeginUpdate/EndUpdate hold
            ' repainting while the caption changes.
            With FlxParams
                .BeginUpdate()
                If bMinOffsetOrMinMax Then
                    .Cols.Item(4).Caption = sLanguage(310)
                Else
                    .Cols.Item(4).Caption = sLanguage(367)
                End If
                .EndUpdate()
            End With

            fRealTimeFactor = modRegistry.GetRegistry(KeyName, "RealTime", 1.0)
            HwParameters.Parameters.ValueRangeChecking(fRealTimeFactor, 0.1, 100.0)

            wMaxGraph = CShort(modRegistry.GetRegistry(KeyName, "MaxGraph", 6))
            HwParameters.Parameters.ValueRangeChecking(wMaxGraph, 2, 20)
            wSplitterDistance = modRegistry.GetRegistry(KeyName, "GraphHeight", 330)
            wFontSize = modRegistry.GetRegistry(KeyName, "FontSize", Me.Font.Size)

            ' The default is one header row plus one row per curve, matching the row count given
            ' to FlxParams below.
            wRowsVisibleCount = modRegistry.GetRegistry(KeyName, "RowsVisibleCount", wMaxGraph + 1)


            ' With a database load, the registry MaxGraph value is replaced by the larger count of
            ' entries in Traceparams and Monitorparams that are nonzero and pass ParamExist. For
            ' example, 3 trace and 5 monitor parameters give 5. Val returns 0 for non-numeric
            ' text, so such entries are skipped too. The lock button is hidden, and Close takes
            ' its place.
            If bLoadFromDB Then

                Dim ntraceparams As Integer = 0
                Dim nmonitorparams As Integer = 0

                For Each Trace As String In Traceparams
                    If Val(Trace) = 0 Then Continue For
                    If ParamExist(Val(Trace)) Then ntraceparams += 1

                Next
                For Each Monitor As String In Monitorparams
                    If Val(Monitor) = 0 Then Continue For
                    If ParamExist(Val(Monitor)) Then nmonitorparams += 1

                Next


                wMaxGraph = Math.Max(ntraceparams, nmonitorparams)
                HwParameters.Parameters.ValueRangeChecking(wMaxGraph, 2, 20)

                ' Row 0 is the header and rows 1..wMaxGraph are the curves. FlxParams2 gets the
                ' same row count and height so its rows line up with FlxParams.
                FlxParams.Rows.Count = wMaxGraph + 1
                FlxParams2.Rows.Count = wMaxGraph + 1

                cmdClose.Location = cmdLock.Location
                cmdLock.Visible = False
                cmdLock.Enabled = False
            Else
                FlxParams.Rows.Count = wMaxGraph + 1
                FlxParams2.Rows.Count = FlxParams.Rows.Count
            End If


            FlxParams2.Height = FlxParams.Height

            Dim c As C1.Win.C1FlexGrid.CellStyle
            ' Each colour is read with the current sGraph colour as its default, so a missing key
            ' keeps the existing colour. A style named "new"+x is created only once and reused on
            ' later loads. It goes on row x+1 because row 0 is the header.
            For x = 0 To wMaxGraph - 1
                sGraph(x).lColor = modRegistry.GetRegistry(KeyName & "\Color", "Color" & Trim(CStr(x)), sGraph(x).lColor)
                sGraph(x).lPrintColor = modRegistry.GetRegistry(KeyName & "\PrintColor", "Color" & Trim(CStr(x)), sGraph(x).lPrintColor)
                If FlxParams.Styles(("new" & x.ToString())) Is Nothing Then FlxParams.Styles.Add(("new" & x.ToString()))
                c = FlxParams.Styles(("new" & x.ToString()))
                c.ForeColor = ColorFromOle(sGraph(x).lColor)
                FlxParams.Rows(x + 1).Style = c


            Next

            If bLoadFromDB Then


                LoadIniParamsFromDB()
            Else
                LoadIniParams()

            End If

            ' The recorder schedule is stored as text. TimeSpan.Parse throws on a malformed value,
            ' which the Catch below reports.
            sGraphOptionsT.bRecorderWindowOn = modRegistry.GetRegistry(KeyName, "RecorderWindow", False)
            sGraphOptionsT.sRecordingStartDate = modRegistry.GetRegistry(KeyName, "RecorderWindowStart", Date.Now)
            sGraphOptionsT.sRecordingDuration = TimeSpan.Parse(modRegistry.GetRegistry(KeyName, "RecorderWindowDuration", "00:05:00"))
            sGraphOptionsT.bRecorderIntervallOn = modRegistry.GetRegistry(KeyName, "RecorderIntervallOn", False)
            sGraphOptionsT.sRecordingIntervall = TimeSpan.Parse(modRegistry.GetRegistry(KeyName, "RecorderIntervall", "00:15:00"))
            sGraphOptionsT.sRecordingIntervallDuration = TimeSpan.Parse(modRegistry.GetRegistry(KeyName, "RecorderIntervallDuration", "00:01:00"))

            ' A saved start time already in the past is moved to now, and the window is switched
            ' off. For example, a window saved for 09:00 and loaded at 10:00 comes back disabled
            ' with a 10:00 start.
            If sGraphOptionsT.sRecordingStartDate < Date.Now Then
                sGraphOptionsT.sRecordingStartDate = Date.Now
                sGraphOptionsT.bRecorderWindowOn = False
            End If

            bLoadInit = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Keys sit under CurveT\Recent\&lt;sMySystemName&gt;\Curve&lt;x&gt;, so each system name keeps
    ''' its own curve choice. Missing keys give parameter number 0 and a 0..0 scale. Only indices
    ''' below wMaxGraph are read; higher entries keep their current values.
    ''' </summary>
    Private Sub LoadIniParams()
        Dim KeyName As String = ""
        Dim x As Short


        Try
            KeyName = "CurveT\Recent\" & sMySystemName
            For x = 0 To wMaxGraph - 1
                sGraph(x).lNumber = modRegistry.GetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "Number", 0)
                sGraph(x).fGraphMin = modRegistry.GetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "GraphMin", 0.0#)
                sGraph(x).fGraphMax = modRegistry.GetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "GraphMax", 0.0#)
                sGraph(x).bAutoScale = CBool(modRegistry.GetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "AutoScale", False))
                sGraph(x).bCurveBlank = CBool(modRegistry.GetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "CurveBlank", False))
                sGraph(x).bCurveHighLight = CBool(modRegistry.GetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "Highlight", False))
                sGraphNo(x).lNumber = modRegistry.GetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "ShowParams", 0)

            Next x

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the same keys that LoadIniCurveT reads. The window position is saved only when
    ''' hLockClient is 0.
    ''' </summary>
    Sub SaveIniCurveT()
        Dim KeyName As String = ""
        Dim x As Short


        Try
            KeyName = "CurveT"
            ' Bug if locked then Tsys width 
            If hLockClient = 0 Then
                Files.IniSavePos(Me, KeyName)
            End If

            modRegistry.SetRegistry(KeyName, "Timebase", wTimeBase)
            modRegistry.SetRegistry(KeyName, "RealTime", fRealTimeFactor)


            modRegistry.SetRegistry(KeyName, "DarkBackground", bDarkBackground)

            modRegistry.SetRegistry(KeyName, "MinMaxMode", bMinOffsetOrMinMax)

            modRegistry.SetRegistry(KeyName, "MaxGraph", wMaxGraph)
            modRegistry.SetRegistry(KeyName, "GraphHeight", wSplitterDistance)
            modRegistry.SetRegistry(KeyName, "RowsVisibleCount", wRowsVisibleCount)

            modRegistry.SetRegistry(KeyName, "FontSize", Me.Font.Size)

            ' Only the colours of the first wMaxGraph curves are written. Keys stored earlier for
            ' higher indices stay in the registry unchanged.
            For x = 0 To wMaxGraph - 1
                modRegistry.SetRegistry(KeyName & "\Color", "Color" & Trim(CStr(x)), sGraph(x).lColor)
                modRegistry.SetRegistry(KeyName & "\PrintColor", "Color" & Trim(CStr(x)), sGraph(x).lPrintColor)
            Next x

            modRegistry.SetRegistry(KeyName, "RecorderWindow", sGraphOptionsT.bRecorderWindowOn)
            modRegistry.SetRegistry(KeyName, "RecorderWindowStart", sGraphOptionsT.sRecordingStartDate.ToString)
            modRegistry.SetRegistry(KeyName, "RecorderWindowDuration", sGraphOptionsT.sRecordingDuration.ToString)
            modRegistry.SetRegistry(KeyName, "RecorderIntervallOn", sGraphOptionsT.bRecorderIntervallOn)
            modRegistry.SetRegistry(KeyName, "RecorderIntervall", sGraphOptionsT.sRecordingIntervall.ToString)
            modRegistry.SetRegistry(KeyName, "RecorderIntervallDuration", sGraphOptionsT.sRecordingIntervallDuration.ToString)


            SaveIniParams()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors LoadIniParams key by key. Both must build the path from the same sMySystemName, or
    ''' the curve choice is saved under one system and read under another.
    ''' </summary>
    Private Sub SaveIniParams()
        Dim KeyName As String = ""
        Dim x As Short


        Try
            KeyName = "CurveT\Recent\" & sMySystemName
            For x = 0 To wMaxGraph - 1

                modRegistry.SetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "Number", sGraph(x).lNumber)
                modRegistry.SetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "GraphMin", sGraph(x).fGraphMin)
                modRegistry.SetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "GraphMax", sGraph(x).fGraphMax)
                modRegistry.SetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "AutoScale", sGraph(x).bAutoScale)
                modRegistry.SetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "CurveBlank", sGraph(x).bCurveBlank)
                modRegistry.SetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "Highlight", sGraph(x).bCurveHighLight)
                modRegistry.SetRegistry(KeyName & "\Curve" & Trim(CStr(x)), "ShowParams", sGraphNo(x).lNumber)
            Next x

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#End Region

#Region "TimeBase"
	Private Sub txtTimeBase_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTimeBase.Enter
		Try
            ' BeginInvoke runs the select-all after the Enter event has finished. A mouse click
            ' that gives the box focus would otherwise reset the selection straight away.
            BeginInvoke(New Action(Sub() SelectAllText(txtTimeBase)))
			txtTimeBase.ForeColor = Color.Black
			txtTimeBase.BackColor = Color.White
		Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
	End Sub
	Private Sub txtTimeBase_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTimeBase.Leave
		Try
			txtTimeBase.ForeColor = Color.Black
			' Restores the background of the current theme: grey &H808080 when dark,
			' kBrightFormBackColor otherwise.
			If bDarkBackground Then
				txtTimeBase.BackColor = ColorFromOle(&H808080)
			Else
				txtTimeBase.BackColor = kBrightFormBackColor
			End If
			' The Enter-key handler is reused instead of separate logic. It is called when the
			' text is not numeric or differs from wTimeBase. With wTimeBase 10, the text "20"
			' triggers it, while "10" does nothing.
			If Not IsNumeric(txtTimeBase.Text) Then
				txtTimeBase_KeyPress(txtTimeBase, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
			Else
				If wTimeBase <> TextToDouble(txtTimeBase.Text) Then
					txtTimeBase_KeyPress(txtTimeBase, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
#End Region


#Region "Trigger"
    ''' <summary>
    ''' Slots 0..19 carry the curve numbers, so sGraph must hold at least 20 entries, whatever
    ''' wMaxGraph is. Slots 20..23 carry the trigger settings. After the modal dialog, results are
    ''' read from slots 0..3 in a different order: graph number, level (parsed with TextToDouble),
    ''' edge, on/off.
    ''' </summary>
    Private Sub SetTrigger()
        Dim x As Short

        Try
            bCmdTrigger = False
            ReDim vGlobalHandOver(23)

            For x = 0 To 19
                vGlobalHandOver(x) = sGraph(x).lNumber
            Next
            vGlobalHandOver(20) = wTriggerGraphNo
            vGlobalHandOver(21) = fTriggerLevel
            vGlobalHandOver(22) = bTriggerOn
            vGlobalHandOver(23) = bTriggerEdgeRiseOrFall
            ShowModalWindow(My.Forms.frmSetTrigger)
            wTriggerGraphNo = vGlobalHandOver(0)
            fTriggerLevel = TextToDouble(vGlobalHandOver(1))
            bTriggerEdgeRiseOrFall = vGlobalHandOver(2)
            bTriggerOn = vGlobalHandOver(3)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region


#Region "RecorderFunctions"
    Private Sub LoadRecorderDataAnimation()
        Try
            ' The recording is read and set up as LoadRecorderData does; its samples then appear
            ' from the first on at fRealTimeFactor times the recorded speed (AnimateRecorderData).
            LoadRecorderData()
            ' Nothing is replayed when the recording is not shown or lAktSavePos is negative.
            If Not bRecorderDataShow Or lAktSavePos < 0 Then Exit Sub
            ' lAnimationLast keeps the index of the last sample as the end of the replay, and the
            ' position is rewound to sample 0.
            lAnimationLast = lAktSavePos
            lAktSavePos = 0
            ' fSaveTime is in milliseconds, so dividing by 1000 moves fGraphTime back to the first
            ' sample. For example, 130 s minus 120000 ms gives 10 s.
            fGraphTime -= fSaveTime / 1000
            fSaveTime = 0
            fAnimationStart = fGraphTime
            lAnimationTick = Environment.TickCount
            ' The scroll bars are hidden and the scroll offset cleared while samples are drawn
            ' live.
            HScrollGraph.Visible = False
            picHScrollGraph.Visible = False
            fDeltaScroll = 0
            ' Rounds the start down to a whole multiple of the time base. At 27 s with base 10,
            ' the offset is 20.
            fPaintTimeOffset = Int(fGraphTime / wTimeBase) * wTimeBase
            PaintSavedGrafik()
            ' The curves take the values of sample 0 before the first PaintSample.
            For i As Short = 0 To wMaxGraph - 1
                sGraph(i).fValue = sSavePos(0).Y(i)
            Next
            bGraphInit = True
            PaintSample()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    ''' <summary>One pass of a replay (from MainLoop): the samples up to its time appear; after the last one the recording shows as loaded.</summary>
    Private Sub AnimateRecorderData()
        ' When the recording is no longer shown, the replay ends, and lAnimationLast = -1 marks
        ' that none is running.
        If Not bRecorderDataShow Then lAnimationLast = -1 : Exit Sub
        ' The target time is the replay start plus elapsed wall time scaled by fRealTimeFactor.
        ' Starting at 10 s with factor 2, after 1500 ms it is 10 + 1.5*2 = 13 s.
        Dim fTime As Double = fAnimationStart + (Environment.TickCount - lAnimationTick) / 1000 * fRealTimeFactor
        ' Each sample's X is its delay in ms after the previous one. Every sample already due is
        ' drawn in one pass, which may be several when calls lag, or none. Checking lAnktSavePos <
        ' lAnimationLast first keeps the +1 index within the recording.
        Do While lAktSavePos < lAnimationLast AndAlso fGraphTime + sSavePos(lAktSavePos + 1).X / 1000 <= fTime
            lAktSavePos += 1
            fSaveTime += sSavePos(lAktSavePos).X
            fGraphTime += sSavePos(lAktSavePos).X / 1000
            For i As Short = 0 To wMaxGraph - 1
                sGraph(i).fValue = sSavePos(lAktSavePos).Y(i)
            Next
            PaintSample()
        Loop
        ' After the last sample, the replay ends and the recording shows as it does once loaded.
        If lAktSavePos >= lAnimationLast Then
            lAnimationLast = -1
            ShowRecorderWindow()
        End If
    End Sub
    Private Sub ReLoadRecorderDataAnimation()
        Try

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Acts only while online. The recorder starts at once when bStartRecWithComm is set, and the
    ''' graph start is only requested through the bCmdStartStop flag.
    ''' </summary>
    Public Sub SetGraphTOn()


        Try
            If bOnline Then
                If bStartRecWithComm Then
                    RecorderStart()
                End If
                If bStartGraphWithComm Then
                    bCmdStartStop = True
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    Public Function CheckRecOn() As Boolean

        Return bRecorderOn


    End Function
    ''' <summary>
    ''' Returns True once the recorder file reaches 2147480000 bytes, 3647 bytes below
    ''' Int32.MaxValue. The result is set to True first, so an exception from LOF also yields True.
    ''' </summary>
    Private Function CheckFileEnd() As Boolean

        Try
            CheckFileEnd = True
            If LOF(wRecFileNumber) < 2147480000 Then CheckFileEnd = False

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Builds the name from sRecFileName and the current number, then increments it, so successive
    ''' calls give successive numbers. It returns False only when an exception is caught.
    ''' </summary>
    Private Function GetNextRecName() As Boolean

        Try
            sFileDlg(3).sFileName = Files.NumberedFileName(sRecFileName, wRecFileNo)
            wRecFileNo = wRecFileNo + 1
            GetNextRecName = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the user confirms a file whose full path differs from the stored path
    ''' plus name, and only then is sFileDlg(3) updated. The dialog settings are saved through
    ''' CMDialog in both the OK and cancel branches.
    ''' </summary>
    Private Function GetNewRecFileName() As Boolean
        Dim OpenTxt As New DummyForm()
        Dim FileOpen As New System.Windows.Forms.OpenFileDialog

        Try

            GetNewRecFileName = False
            With FileOpen
                .FileName = sFileDlg(3).sFileName
                .InitialDirectory = sFileDlg(3).sPath
                .Filter = sLanguage(40) & " (*.rec)|*.rec"
                .FilterIndex = 1
                .CheckPathExists = True
                .CheckFileExists = True
                .ShowReadOnly = False
                .DefaultExt = "rec"
                .Title = sLanguage(41)

                If .ShowDialog(CMDialog.LoadiniDialog(OpenTxt, .Title)) = Windows.Forms.DialogResult.OK Then
                    CMDialog.SaveiniDialog(OpenTxt)
                    If .FileName <> sFileDlg(3).sPath & sFileDlg(3).sFileName Then
                        GetNewRecFileName = True
                        sFileDlg(3).sPath = Files.GetPath(.FileName)
                        sFileDlg(3).sFileName = Files.GetFilename(.FileName)
                    End If
                Else
                    CMDialog.SaveiniDialog(OpenTxt)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        ' Disposal sits after the Try, so it runs even when an exception was caught and reported.
        FileOpen.Dispose()
        OpenTxt.Dispose()
    End Function
End Class
