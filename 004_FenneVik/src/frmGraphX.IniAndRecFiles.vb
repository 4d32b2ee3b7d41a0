' Loads and saves the curve window's settings through the registry helpers, then applies them to
' the form. The settings are the window position, the display flags, the curve count, the
' per-curve screen and print colours, and the recorder window and interval timing. They live under
' "CurveX", and the per-curve parameter choices live under a subkey for each system name below
' "CurveX\Recent". The load and save methods read and write the same key names, and wMaxGraph
' decides how many curve slots each loop touches. Other helpers start recording when the form goes
' online, watch the record file's size, pick record file names, enable the Start and Recorder
' buttons from the grid's contents, change curve colours and set each row's option image.
Imports C1.Win.C1FlexGrid
Imports HwParameters

Partial Friend Class frmGraphX
    Inherits HwParameters.BasicForm

    '*********************************************************************************
    ' Recorder Variable
    '*********************************************************************************

    Public Sub LoadIniCurveX()
        Dim sSection As String = ""
        Try
            sSection = "CurveX"
            ' Kurvenfenster Lage in PX
            If Not IniLoadPos(Me, sSection) Then
                ' No stored position, so the form gets an 845 by 550 default placed from the main
                ' window's size, for example a main width of 1245 gives Left = (1245 - 845) / 2 =
                ' 200.
                Me.Width = 845
                Me.Height = 550
                Me.Left = ((gfrmMain.Width - Me.Width) / 2)
                Me.Top = ((gfrmMain.Height - Me.Height) / 3)
            End If

            ' The last argument of each GetRegistry call is passed as the default for that key.
            bDarkBackground = GetRegistry(sSection, "DarkBackground", False)
            bMinOffsetOrMinMax = GetRegistry(sSection, "MinMaxMode", False)
            bCurveLineOrPoint = GetRegistry(sSection, "LineOrPoint", True)

            wMaxGraph = GetRegistry(sSection, "MaxGraph", 6)
            ' The curve count is checked against the range 2 to 20 before it sizes the grid and
            ' every later loop.
            Parameters.ValueRangeChecking(wMaxGraph, 2, 20)

            ' Row 0 is the header, so curve i sits in row i + 1, and 6 curves give 7 rows.
            ' FlxParams2 copies the row count and the height so its rows line up with FlxParams.
            FlxParams.Rows.Count = wMaxGraph + 1
            FlxParams2.Rows.Count = FlxParams.Rows.Count
            FlxParams2.Height = FlxParams.Height

            Dim i As Short
            For i = 0 To wMaxGraph - 1
                ' The current colour is passed as the default, so a curve with no stored colour
                ' keeps the one it has. The keys are "Color0", "Color1" and so on, under the Color
                ' and PrintColor subkeys.
                sGraph(i).lColor = GetRegistry(sSection & "\Color", "Color" & Trim(CStr(i)), sGraph(i).lColor)
                sGraph(i).lPrintColor = GetRegistry(sSection & "\PrintColor", "Color" & Trim(CStr(i)), sGraph(i).lPrintColor)

                ' Styles named "new0", "new1" and so on are created once and reused on later
                ' loads. Each one takes its text colour from the curve's OLE colour.
                If FlxParams.Styles("new" & i.ToString) Is Nothing Then FlxParams.Styles.Add("new" & i.ToString)
                Dim cs As CellStyle = FlxParams.Styles("new" & i.ToString)

                cs.ForeColor = ColorFromOle(sGraph(i).lColor)

                ' Only row 1, which holds curve 0, gets a back colour, and that colour depends on
                ' the dark-background flag.
                If i = 0 Then cs.BackColor = IIf(bDarkBackground, kBrightFormBackColor, ColorFromOle(8421504)) ' Dark Gray
                FlxParams.Rows(i + 1).Style = cs
            Next

            ' Runs after wMaxGraph is settled, because LoadIniParams loops over the same count.
            LoadIniParams()

            ' Rekorder
            sGraphOptionsX.bRecorderWindowOn = GetRegistry(sSection, "RecorderWindow", False)
            sGraphOptionsX.sRecordingStartDate = GetRegistry(sSection, "RecorderWindowStart", Date.Now)
            ' The timespans are stored as text. If a stored value can't be parsed, the Catch below
            ' runs, so the steps after it and bLoadInit = True are skipped.
            sGraphOptionsX.sRecordingDuration = System.TimeSpan.Parse(GetRegistry(sSection, "RecorderWindowDuration", "00:05:00"))

            sGraphOptionsX.bRecorderIntervallOn = GetRegistry(sSection, "RecorderIntervallOn", False)
            sGraphOptionsX.sRecordingIntervall = System.TimeSpan.Parse(GetRegistry(sSection, "RecorderIntervall", "00:15:00"))
            sGraphOptionsX.sRecordingIntervallDuration = System.TimeSpan.Parse(GetRegistry(sSection, "RecorderIntervallDuration", "00:01:00"))

            ' A stored start time already in the past is moved to now and the recorder window is
            ' switched off, so an expired window is not restored as pending.
            If sGraphOptionsX.sRecordingStartDate < Date.Now Then
                sGraphOptionsX.sRecordingStartDate = Date.Now
                sGraphOptionsX.bRecorderWindowOn = False
            End If
            ' Set only when every step above completed without an exception.
            bLoadInit = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub LoadIniParams()
        Dim sSection As String = ""
        Try
            ' Each curve has its own subkey under this per-system key, for example curve 2 reads
            ' from "CurveX\Recent\" & sMySystemName & "\Curve2".
            sSection = "CurveX\Recent\" & sMySystemName

            Dim i As Short
            For i = 0 To wMaxGraph - 1
                ' A Number of 0 is the default, and CheckCurveOpt treats a slot with 0 as having
                ' no parameter assigned.
                sGraph(i).lNumber = GetRegistry(sSection & "\Curve" & Trim(CStr(i)), "Number", 0)
                sGraph(i).fGraphMin = GetRegistry(sSection & "\Curve" & Trim(CStr(i)), "GraphMin", 0.0)
                sGraph(i).fGraphMax = GetRegistry(sSection & "\Curve" & Trim(CStr(i)), "GraphMax", 0.0)
                sGraph(i).bCurveBlank = GetRegistry(sSection & "\Curve" & Trim(CStr(i)), "CurveBlank", False)
                sGraph(i).bCurveHighLight = GetRegistry(sSection & "\Curve" & Trim(CStr(i)), "Highlight", False)
                sGraphNo(i).lNumber = GetRegistry(sSection & "\Curve" & Trim(CStr(i)), "ShowParams", 0)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub SaveIniCurveX()
        Dim sSection As String = ""
        Try
            sSection = "CurveX"
            ' The window position is written only while hLockClient is 0.
            If hLockClient = 0 Then IniSavePos(Me, sSection)

            SetRegistry(sSection, "DarkBackground", bDarkBackground)
            SetRegistry(sSection, "MinMaxMode", bMinOffsetOrMinMax)
            SetRegistry(sSection, "LineOrPoint", bCurveLineOrPoint)
            ' MaxGraph is saved so the next load loops over the same number of slots. Slots beyond
            ' wMaxGraph are not rewritten, so their old keys stay as they were.
            SetRegistry(sSection, "MaxGraph", wMaxGraph)

            Dim i As Short
            For i = 0 To wMaxGraph - 1
                SetRegistry(sSection & "\Color", "Color" & Trim(CStr(i)), sGraph(i).lColor)
                SetRegistry(sSection & "\PrintColor", "Color" & Trim(CStr(i)), sGraph(i).lPrintColor)
            Next

            SetRegistry(sSection, "RecorderWindow", sGraphOptionsX.bRecorderWindowOn)
            ' The date and the timespans are written as ToString text, which LoadIniCurveX
            ' converts back on load.
            SetRegistry(sSection, "RecorderWindowStart", sGraphOptionsX.sRecordingStartDate.ToString)
            SetRegistry(sSection, "RecorderWindowDuration", sGraphOptionsX.sRecordingDuration.ToString)

            SetRegistry(sSection, "RecorderIntervallOn", sGraphOptionsX.bRecorderIntervallOn)
            SetRegistry(sSection, "RecorderIntervall", sGraphOptionsX.sRecordingIntervall.ToString)
            SetRegistry(sSection, "RecorderIntervallDuration", sGraphOptionsX.sRecordingIntervallDuration.ToString)

            SaveIniParams()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub SaveIniParams()
        Dim sSection As String = ""
        Try
            sSection = "CurveX\Recent\" & sMySystemName

            Dim i As Short
            For i = 0 To wMaxGraph - 1
                SetRegistry(sSection & "\Curve" & Trim(CStr(i)), "Number", sGraph(i).lNumber)
                SetRegistry(sSection & "\Curve" & Trim(CStr(i)), "GraphMin", sGraph(i).fGraphMin)
                SetRegistry(sSection & "\Curve" & Trim(CStr(i)), "GraphMax", sGraph(i).fGraphMax)
                SetRegistry(sSection & "\Curve" & Trim(CStr(i)), "CurveBlank", sGraph(i).bCurveBlank)
                SetRegistry(sSection & "\Curve" & Trim(CStr(i)), "Highlight", sGraph(i).bCurveHighLight)
                SetRegistry(sSection & "\Curve" & Trim(CStr(i)), "ShowParams", sGraphNo(i).lNumber)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Sub SetGraphXOn()
        Try
            ' Only when online. Recording and graphing each start on their own flag.
            If bOnline Then
                If bStartRecWithComm Then RecorderStart()
                If bStartGraphWithComm Then bCmdStartStop = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Public Function CheckRecOn() As Boolean
        CheckRecOn = bRecorderOn
    End Function

    Private Function CheckFileEnd() As Boolean
        Try
            CheckFileEnd = True
            ' LOF gives the length of the open record file. The result is True once that length
            ' reaches 2147480000, just below Int32.MaxValue. If LOF throws, the True set above is
            ' returned.
            If LOF(wRecFileNumber) < 2147480000 Then CheckFileEnd = False
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    Private Function GetNextRecName() As Boolean
        Try
            ' The number goes in before the name's last dot, e.g. "data.rec" with number 3 gives
            ' "data_3.rec". A name with no dot is left unchanged.
            sFileDlg(13).sFileName = Files.NumberedFileName(sRecFileName, wRecFileNo)
            ' The counter moves on after each use, so successive calls number the files 3, 4 and
            ' so on. The function returns True only if no exception occurred.
            wRecFileNo += 1S
            GetNextRecName = True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    Private Function GetNewRecFileName() As Boolean
        Dim dlg As New DummyForm
        Dim dgOpenFile As New OpenFileDialog()
        Try
            GetNewRecFileName = False
            With dgOpenFile
                .FileName = sFileDlg(13).sFileName
                .InitialDirectory = sFileDlg(13).sPath
                .Filter = sLanguage(40) & " (*.rec)|*.rec" '"Recorderdateien (*.rec)|*.rec"
                .FilterIndex = 1
                .CheckPathExists = True
                .CheckFileExists = True
                .ShowReadOnly = False
                .DefaultExt = "rec"
                .Title = sLanguage(41) ' "Daten aufzeichnen:"
                ' CMDialog.SaveiniDialog runs after both OK and Cancel.
                If .ShowDialog(CMDialog.LoadiniDialog(dlg, .Title)) = System.Windows.Forms.DialogResult.OK Then
                    CMDialog.SaveiniDialog(dlg)
                    ' Returns True only when the chosen full path differs from the stored path and
                    ' name joined together. Picking the same file returns False and leaves the
                    ' stored name unchanged.
                    If .FileName <> sFileDlg(13).sPath & sFileDlg(13).sFileName Then
                        GetNewRecFileName = True
                        sFileDlg(13).sPath = GetPath(dgOpenFile.FileName)
                        sFileDlg(13).sFileName = GetFilename(dgOpenFile.FileName)
                    End If
                Else
                    CMDialog.SaveiniDialog(dlg)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' Both the dialog and its owner form are disposed whatever the outcome.
            dgOpenFile.Dispose()
            dlg.Dispose()
        End Try
    End Function

    Private Sub CheckAllRows()
        Try
            If bOnline Then
                ' An open editor holding text counts as a filled row, so the buttons come on while
                ' a value is still being typed, before it reaches the cell.
                If Not (FlxParams.Editor Is Nothing) Then
                    If FlxParams.Editor.Text.Length > 0 Then
                        cmdRecorder.Enabled = True
                        cmdStart.Enabled = True
                        bGraphParamInit = True
                        Return
                    End If
                End If

                Dim i As Short
                For i = 0 To wMaxGraph - 1
                    ' Otherwise any filled column 1 cell in rows 1 to wMaxGraph is enough to
                    ' enable recording and the graph.
                    If FlxParams(i + 1, 1) IsNot Nothing Then
                        cmdRecorder.Enabled = True
                        cmdStart.Enabled = True
                        bGraphParamInit = True
                        Return
                    End If
                Next
            End If

            ' Offline, or with no parameter entered: both buttons are disabled and a clear is
            ' requested unless recorded data is on show. A start/stop is requested if the graph is
            ' running.
            cmdRecorder.Enabled = False
            cmdStart.Enabled = False
            bGraphParamInit = False
            If Not bRecorderDataShow Then bCmdClear = True
            If bGrafikStart Then bCmdStartStop = True

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Function ChangeCurveColor(ByRef Index As Short) As Boolean
        Dim dlg As New ColorDialog
        Try
            ' Returns True only if the dialog is confirmed with a colour different from the stored
            ' one. Cancelling, or choosing the same colour, leaves lColor unchanged.
            ChangeCurveColor = False
            With dlg
                .Color = ColorFromOle(sGraph(Index).lColor)
                bModalWindowActive = True
                If .ShowDialog(gfrmMain) = System.Windows.Forms.DialogResult.OK Then
                    If sGraph(Index).lColor <> ColorTranslator.ToOle(.Color) Then
                        sGraph(Index).lColor = ColorTranslator.ToOle(.Color)
                        ChangeCurveColor = True
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            GlobalErrorHandler()
        Finally
            dlg.Dispose()
            ' bModalWindowActive is recomputed rather than reset, so it stays set while other
            ' modal forms are still open.
            bModalWindowActive = isModalFormsOpened()
        End Try
    End Function

    Private Sub CheckCurveOpt(ByVal Index As Short)
        Try
            Dim f As C1FlexGrid = FlxParams
            ' Image 0 marks a blanked curve and image 1 a highlighted one, and blank wins when
            ' both are set. Image 2 means neither. Columns 3 and 4 get user data True for an
            ' assigned slot and False for an empty one.
            If sGraph(Index).lNumber > 0 Then
                If sGraph(Index).bCurveBlank OrElse sGraph(Index).bCurveHighLight Then
                    If sGraph(Index).bCurveBlank Then
                        f.SetCellImage(Index + 1US, 0, ImageList2.Images(0))
                    Else
                        f.SetCellImage(Index + 1US, 0, ImageList2.Images(1))
                    End If
                    f.SetUserData(Index + 1US, 3, True)
                    f.SetUserData(Index + 1US, 4, True)
                Else
                    f.SetCellImage(Index + 1US, 0, ImageList2.Images(2))
                    f.SetUserData(Index + 1US, 3, True)
                    f.SetUserData(Index + 1US, 4, True)
                End If
                ' Row 1, which holds curve 0, never shows an option image.
                If Index = 0 Then f.SetCellImage(Index + 1US, 0, Nothing)
            Else
                f.SetCellImage(Index + 1US, 0, Nothing)
                f.SetUserData(Index + 1US, 3, False)
                f.SetUserData(Index + 1US, 4, False)
            End If
            f = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub picScalaY_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picScalaY.Paint
        Dim g As Graphics = e.Graphics
        ' The Y scale is computed and then painted only after the form has loaded.
        If bFormIsLoaded Then
            GetYScala()
            PaintYScala(g)
        End If
    End Sub
End Class
