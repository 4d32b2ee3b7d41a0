' Handles the life cycle, layout and mouse input of a graph window. Load sets up set numbers,
' grids, captions, parameter sets and layout, then starts or stops drawing depending on bOnline.
' Resize only raises bFormResize, while ResizeMainWindow does the real layout: it recomputes pixel
' extents and the X scale, rescales any zoom rectangle, then rebuilds the grid through GetGrid and
' PaintGrid. Connection status changes reset the drawing state and re-enter MainLoop. Mouse
' handlers on picGraph act only while drawing is stopped: the right button drives the crosshair
' and popup menu, and the left button drags a zoom rectangle.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class frmGraphX
	Inherits HwParameters.BasicForm

    Private Sub frmGraphX_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
		Try
			' Releasing either Shift or Control clears the single bShift flag, matching
			' picZoom_PreviewKeyDown, which sets the same flag for both keys.
			If eventArgs.KeyCode = System.Windows.Forms.Keys.ShiftKey Or eventArgs.KeyCode = System.Windows.Forms.Keys.ControlKey Then bShift = False
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	Private Sub frmGraphX_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim Index As Short
		
		Try
			' bFormInit stays True for the whole load so that ResizeMainWindow skips
			' PaintSavedGrafik; if an exception occurs it stays True and bFormIsLoaded stays
			' False.
			bFormInit = True
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			bGrafikXActive = True
			Me.Tag = kGraphXNumber
			bPicZoom = False
			' The graph and the parameter table each get their own set number.
			wGraphXSetNumber = GetNewSetNumber()
			wParamXSetNumber = GetNewSetNumber()
			
			GraphInit()
			InitFlexGrid()
			SetLanguageText()
			' ResizeMainWindow may already call GetGrid, but only when bLoadInit is set and
			' nothing is minimized, so the GetGrid call below computes grid positions in every
			' case.
			LoadIniCurveX()
			SetBackColor()
			CheckParamSets()
			ResizeMainWindow()
			GetGrid()
			wDeltaMsTimerMax = 250 '4 Hz..
			sRecFileName = sFileDlg(13).sFileName
			wRecFileNo = 1
			
			' SetLanguageText ran before this point, so the cmdStart caption reflects bGrafikStart
			' as it was before this assignment.
			If bOnline Then
				bGrafikStart = False
			Else
				bGrafikStart = True
			End If
			StartStop()
			
			Me.HelpProvider1.SetHelpKeyword(Me, "19000")
			Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.TopicId)
			
			Me.AllowDrop = True
			picScalaX.AllowDrop = True
			picScalaY.AllowDrop = True
			picGraph.AllowDrop = True
			' High-speed mode is only switched on in online mode.
			If bOnline Then bGraphXHighSpeed = True
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			bFormInit = False
			' The Resize handler ignores resizes until this flag is set, so layout changes made
			' during load do not raise bFormResize.
			bFormIsLoaded = True
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
		
	End Sub
	
	'Status wurde geändert
	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		Try
			' A status with no matching case does nothing.
			Select Case eStatus
				Case eCommStatus.eVersionChange
					bVersionChange = False
					' In bootloader mode a version change just closes the window.
					If sProperties.bBootloader Then
						Me.Close()
					Else
						' Status für laufende Messung ist vorhanden, aber sollte nichtsdestotrotz nur ausgeführt werden,
						' wenn es dieser Status ist:
						If sMySystemName <> sProperties.sSystemName Then
							' Runs only when the system name differs. It clears the picture and
							' resets grid and drawing positions, and lAktSavePos = -1 also
							' suppresses the right-click popup in picGraph_MouseUp until it is set
							' again.
							picGraph.Graphics.Clear(picGraph.BackColor)
							wGridX = 0
							fGridYPos = 0
							fXNew = 0
							fXOld = 0 '4.1.01
							bGraphInit = True
							bValueInit = True
							lAktSavePos = -1
							
							PaintGrid()
							' SaveIniParams runs before sMySystemName takes the new name, and
							' LoadIniParams after it. The load is skipped while recorder data is
							' shown.
							SaveIniParams()
							
							sMySystemName = sProperties.sSystemName
							If bRecorderDataShow = False Then
								LoadIniParams()
							End If
							bStartRecWithComm = False
							bStartGraphWithComm = False
							' Setting bVersionChange lets the later eVersionChangeParamsLoaded
							' notification repeat the parameter-set check.
							bVersionChange = True
						End If
						If bRecorderDataShow = False Then
							CheckParamSets() 'Aktuelle Paramsets einstellen
						End If
						bSetInit = False
						' bFormResize is the flag that the Resize handler sets and
						' ResizeMainWindow clears, so layout is redone on the next pass.
						bFormResize = True
						MainLoop()
					End If
				Case eCommStatus.eVersionChangeParamsLoaded
					' Clearing bVersionChange first means a repeated ParamsLoaded notification
					' does nothing.
					If bVersionChange Then
						bVersionChange = False
						If bRecorderDataShow = False Then
							CheckParamSets() 'Aktuelle Paramsets einstellen
						End If
						bSetInit = False
						bFormResize = True
						MainLoop()
					End If
				Case eCommStatus.eChangeToOnline, eCommStatus.eChangeToOffline, eCommStatus.eParamsChanged
					MainLoop()
			End Select
			Exit Sub
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	''' <summary>
	''' Fills every visible caption from the sLanguage table by index. Both grids get the desktop
	''' font, and captions that depend on state follow bGrafikStart, bRecorderOn, bMinOffsetOrMinMax
	''' and hLockClient.
	''' </summary>
	Sub SetLanguageText()
		Dim fstyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
		Try
			SetFormFont(Me, "")
			
			Me.Text = sLanguage(185)
			
			'Starten
			If bGrafikStart = False Then
				cmdStart.Text = sLanguage(13)
			Else
				cmdStart.Text = sLanguage(14)
			End If
			
			With FlxParams
				.BeginUpdate()
				fstyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
				.Font = New System.Drawing.Font(sDesktopFont.sName, CSng(sDesktopFont.wSize), fstyle, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)
				
				' FlxParams captions start at column 1, while FlxParams2 starts at column 0.
				.Cols(1).Caption = sLanguage(548) '"Param Set Nr"
				.Cols(2).Caption = sLanguage(549) '"Startwert"
				.Cols(3).Caption = sLanguage(366) 'Endwert
                ' Column 4 takes one of two captions depending on bMinOffsetOrMinMax.
                If bMinOffsetOrMinMax = True Then
                    .Cols(4).Caption = sLanguage(310)
                Else
                    .Cols(4).Caption = sLanguage(367)
                End If

                .Cols(5).Caption = sLanguage(550) 'Comment
				.Cols(6).Caption = sLanguage(551) 'Select
				.Cols(7).Caption = sLanguage(651) 'Highlight
				.EndUpdate()
			End With
			
			With FlxParams2
				.BeginUpdate()
				fstyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
				.Font = New System.Drawing.Font(sDesktopFont.sName, CSng(sDesktopFont.wSize), fstyle, System.Drawing.GraphicsUnit.Point, sDesktopFont.cCharset)
				
				.Cols(0).Caption = sLanguage(548) '"Param Set Nr"
				.Cols(1).Caption = sLanguage(549) '"Startwert"
				.Cols(2).Caption = sLanguage(550) 'Comment
				.Cols(3).Caption = sLanguage(551) 'Select
				.EndUpdate()
			End With
			
			cmdClear.Text = sLanguage(167)
			If bRecorderOn Then
				cmdRecorder.Text = sLanguage(10)
			Else
				cmdRecorder.Text = sLanguage(11)
			End If
			cmdOptions.Text = sLanguage(228)
			cmdPrint.Text = sLanguage(157)
			cmdClose.Text = sLanguage(168)
			lblScan.Text = sLanguage(169)
			
			MnuCurveBlank.Text = sLanguage(1178)
			MnuShowAll.Text = sLanguage(1287)
			MnuCurveColor.Text = sLanguage(1284)
			mnuCurveHighLight.Text = sLanguage(1862)
			mnuHideAll.Text = sLanguage(1488)
			MenuItemCopy.Text = sLanguage(860)
			MenuItemPaste.Text = sLanguage(858)
			MenuItemDel.Text = sLanguage(847)
			MenuItemSelectAll.Text = sLanguage(861)
			Copy.Text = sLanguage(1324)
			' hLockClient = 0 selects one lock caption, and any other value selects the other.
			If hLockClient = 0 Then
				cmdlock.Text = sLanguage(1521)
			Else
				cmdlock.Text = sLanguage(1520)
			End If
			
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
    Private Sub frmGraphX_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Try
			' Sie können das Entladen eines Formulars durch Ändern des Cancel-
			' Parameters auf True verhindern.
			eventArgs.Cancel = False

            ' While recording, the user must confirm closing. Answering No cancels the close and
            ' keeps the graph active, while Yes lets it proceed without changing bGraphEnd.
            If bRecorderOn = True Then
                If NORROLIXMsgBox(sLanguage(1096), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text, -1) = MsgBoxResult.No Then
                    eventArgs.Cancel = True
                    bGraphEnd = False
                    bGrafikXActive = True
                End If
            Else
                bGraphEnd = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            ' Runs even after an exception, so bCloseCanceling always mirrors the final Cancel
            ' value.
            bCloseCanceling = eventArgs.Cancel
        End Try
    End Sub
	
	Private Sub frmGraphX_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
		Try
			If bFormIsLoaded Then
				If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
					' Only sets the flag; the layout itself is done by ResizeMainWindow. Minimized
					' states are ignored.
					bFormResize = True
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	Sub GetGrid()
		Dim wY As Double
		Dim wX As Double
		
		Try
			' Vertical lines run from one delta above fXScaleMin up to fXScaleMax, skipping a line
			' exactly at the maximum. For example, min 0, max 10, delta 2 and fGraphXmax 500 give
			' pixels 100, 200, 300 and 400, and wGridXAnz = 3 (last index, -1 when none).
			fGridDelta = GetGridDelta(fXScaleMin, fXScaleMax)
			
			'Berechnung und Einstellung welche x-Werte angezeigt werden sollen
			wGridXAnz = -1
			For wX = fXScaleMin + fGridDelta To fXScaleMax Step fGridDelta
				If wX <> fXScaleMax Then
					wGridXAnz = wGridXAnz + 1
					fGridX(wGridXAnz) = CShort((wX - fXScaleMin) * fGraphXmax / (fXScaleMax - fXScaleMin))
				End If
			Next wX
			
			'Berechnung welche y-Werte angezeigt werden sollen
			For wY = 0 To (8)
				' Nine horizontal lines at tenths of the height. With fGraphYmax 716 they fall at
				' 72, 143, 215, and so on up to 644.
				fGridY(wY) = CShort((wY + 1) * (fGraphYmax / 10)) ';D.h. am oberen Rand wird keine Linie gezeichnet, bei 100% oder 716 Pixel dagegen schon
			Next wY
			
			Exit Sub
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	Sub SetSizeFormular()
		Dim FlexGrid2 As C1.Win.C1FlexGrid.C1FlexGrid
		
		' Each grid is sized to the sum of its visible column widths plus 2 pixels.
		For	Each FlexGrid2 In New C1.Win.C1FlexGrid.C1FlexGrid() {FlxParams, FlxParams2}
			Dim iWidth As Integer = 0
			For Each col As Column In FlexGrid2.Cols
				If col.Visible Then
					iWidth += col.Width
				End If
			Next
			FlexGrid2.Width = iWidth + 2
		Next
		
        ' FlxParams2 is right-aligned with a right margin equal to FlxParams.Left, but it never
        ' starts left of FlxParams' right edge plus that gap. For example, with client width 600,
        ' FlxParams at 5 and 400 wide, and FlxParams2 300 wide, the position is 600-300-5 = 295 <
        ' 410, so Left becomes 410.
        FlxParams2.Left = Me.ClientSize.Width - FlxParams2.Width - FlxParams.Left
        If FlxParams2.Left < FlxParams.Width + FlxParams.Left * 2 Then
            FlxParams2.Left = FlxParams.Width + FlxParams.Left * 2
        End If
		
	End Sub
	
	Sub ResizeMainWindow()
		Dim wY As Integer
		
		Try
			
			' The whole layout is skipped until bLoadInit is set or while either the main form or
			' this form is minimized; bFormResize then stays set.
			If bLoadInit Then
				If gfrmMain.WindowState <> System.Windows.Forms.FormWindowState.Minimized And Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
					' erst übergebliebene Graphiken löschen
					picGraph.Graphics.Clear(ColorFromOle(lGraphBackColor))
					
					Dim lNew As Integer
					' The minimum height leaves room for wMaxGraph+1 grid rows plus the fixed
					' controls, caption and border.
					lNew = (wMaxGraph + 1) * FlxParams.Rows(0).HeightDisplay
					lNew = lNew + lblScan.Location.y + picScalaX.Height + cmdClose.Height + cmdClose.Top + fraGraph.Height + picButtons.Top
					lNew = lNew + System.Windows.Forms.SystemInformation.CaptionHeight + System.Windows.Forms.SystemInformation.FrameBorderSize.Width
					
					Dim lNewWidth As Integer
					'Größe Flexgrid1 vs Flexgrid2 16.02.05
					lNewWidth = 2 * FlxParams.Location.X + FlxParams.Width + FlxParams2.Cols(0).Width
					lNewWidth = lNewWidth + 2 * System.Windows.Forms.SystemInformation.FrameBorderSize.Width
					
					If Me.MinimumSize.Height <> lNew Or Me.MinimumSize.Width <> lNewWidth Then
						If Me.WindowState <> System.Windows.Forms.FormWindowState.Maximized Then
							' The minimum size is not changed while maximized.
							Me.MinimumSize = New Size(lNewWidth, lNew)
						End If
					End If
					picScalaY.Top = 7
					picScalaY.Left = 1
					picGraph.Top = picScalaY.Top
					picButtons.Top = picScalaY.Top
					
					' Every row of both grids is forced to 17 pixels before the grid heights are
					' derived from row 0.
					For wY = 0 To FlxParams.Rows.Count - 1
						FlxParams.Rows(wY).HeightDisplay = 17
					Next wY
					
					For wY = 0 To FlxParams2.Rows.Count - 1
						FlxParams2.Rows(wY).HeightDisplay = 17
					Next wY
					
					FlxParams.Height = (FlxParams.Rows.Count * FlxParams.Rows(0).HeightDisplay) + 2
					FlxParams2.Height = FlxParams.Height
					' The grids sit at the bottom with a 7 pixel margin, picScalaX sits directly
					' above them, and picGraph fills the space from the top down to picScalaX.
					FlxParams.Top = Me.ClientSize.Height - FlxParams.Height - 7
					FlxParams2.Top = FlxParams.Top
					picScalaX.Top = (FlxParams.Top - picScalaX.Height)
					
					picGraph.Height = (picScalaX.Top - picGraph.Top)
					picScalaY.Height = picGraph.Height
					picButtons.Height = picGraph.Height
					fraGraph.Top = picButtons.Height - fraGraph.Height
					
					picButtons.Left = Me.ClientSize.Width - picButtons.Width
					picGraph.Left = picScalaY.Left + picScalaY.Width
					picGraph.Width = picButtons.Left - picGraph.Left
					picScalaX.Left = picScalaY.Left
					picScalaX.Width = picGraph.Width + picScalaY.Width + picButtons.Width
					
					SetSizeFormular()
					
					' The old extents are kept so that the zoom rectangle can be rescaled
					' proportionally below.
					fGraphYmaxOld = fGraphYmax
					fGraphXmaxOld = fGraphXmax
					fGraphXmax = picGraph.ClientRectangle.Width 'Pixel
					fGraphYmax = picGraph.ClientRectangle.Height - 1 'Pixel
					' The X scale comes from sGraph(0) when its lNumber is nonzero; otherwise it
					' defaults to 0 to 10.
					If sGraph(0).lNumber <> 0 Then
						fXScaleMin = sGraph(0).fGraphMin
						fXScaleMax = sGraph(0).fGraphMax
					Else
						fXScaleMin = 0
						fXScaleMax = 10
					End If
					' Resetting positions and init flags makes drawing start over on the new size.
					wGridX = 0 'Fangen wieder von neuem zum zeichnen an
					fGridYPos = 0
					bGraphInit = True
					bValueInit = True
					bPicPaint = False
					If bPicZoom Then
						' Zoom Picturebox anpassen.
						sZoomBorder(wAktZoomLevel).X1 = (sZoomBorder(wAktZoomLevel).X1 * fGraphXmax) / fGraphXmaxOld
						sZoomBorder(wAktZoomLevel).y1 = (sZoomBorder(wAktZoomLevel).y1 * fGraphYmax) / fGraphYmaxOld
						sZoomBorder(wAktZoomLevel).x2 = (sZoomBorder(wAktZoomLevel).x2 * fGraphXmax) / fGraphXmaxOld
						sZoomBorder(wAktZoomLevel).y2 = (sZoomBorder(wAktZoomLevel).y2 * fGraphYmax) / fGraphYmaxOld
						bZoomMouseMoveInit = False
						Zoom()
					End If
					
					
					' GetGrid must run after fGraphXmax and the X scale are updated, because it
					' converts scale values to pixels with them.
					GetGrid()
					PaintGrid()
					picScalaX.Refresh()
					CrosshairInit()
					If bFormInit = False Then
						PaintSavedGrafik()
					End If
					picScalaY.Refresh()
					
					If bGrafikStart Then
						' Die Savepos wird hier noch mal initialisiert, da ansonsten grafikfehler auftauchen können. 18.07.06
						bSavePosInit = True
					End If
					' The flag is cleared only on this path, so a skipped layout is retried later.
					bFormResize = False
				End If
			End If
			
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	
    Private Sub frmGraphX_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            GraphEnd()
            ' Clearing the global reference signals that the window no longer exists.
            gfrmGraphX = Nothing
            If bFormWaitingActive = False Then Me.Visible = False
            ' hLockClient is tested as a Boolean, so any nonzero value calls LockWindow.
            If hLockClient Then LockWindow()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
    Private Sub picGraph_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picGraph.MouseDown
        Dim X As Double = eventArgs.X
        Dim Y As Double = eventArgs.Y


        Try
            ' Mouse handling is active only while drawing is stopped and picZoom is not shown.
            If bGrafikStart = False And bPicZoomActive = False Then
                If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
                    ' bMouseInit records that a left press hid the crosshair, so the right click
                    ' turns it back on first.
                    If bMouseInit = True Then
                        CrosshairOnOff(True)
                        bMouseInit = False
                    End If
                    bShowPopUpMenu = True
                    pClick.X = CInt(X)
                    pClick.Y = CInt(Y)
                    CrossHairTrackOnoff(True)

                    ' Hilfslinien bei rechtem Klick anzeigen
                    picVerticalClick.Left = CInt(picGraph.Left + X)
                    picHorizontalClick.Top = CInt(picGraph.Top + Y)
                    If bOnline = False Then
                        picScalaY.Refresh()
                    End If
                End If
                If eventArgs.Button = System.Windows.Forms.MouseButtons.Left And bZoom = False Then
                    CrosshairOnOff(False)
                    bMouseInit = True
                    ' The zoom overlay is a transparent child of picGraph, so its location is in
                    ' picGraph coordinates. The drag anchor is stored in fCaptureMouseX/Y.
                    oPbZoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                    oPbZoom.Parent = picGraph
                    oPbZoom.BackColor = System.Drawing.Color.Transparent
                    fCaptureMouseX = X
                    fCaptureMouseY = Y
                    bZoom = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
	
    Private Sub picGraph_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles picGraph.MouseUp
        Try
            Dim X As Double = eventArgs.X
            Dim Y As Double = eventArgs.Y

            If bGrafikStart = False And bPicZoomActive = False Then

                If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then
                    CrossHairTrackOnoff(False)
                    ' The popup needs a right press first, a valid save position (lAktSavePos <>
                    ' -1) and an enabled Start button; otherwise only the crosshair is restored.
                    If bShowPopUpMenu = True And lAktSavePos <> -1 And cmdStart.Enabled = True Then
                        PopUpGraph.Show(picGraph, CInt(X), CInt(Y))
                    Else
                        CrosshairOnOff(True)
                        bMouseInit = False
                    End If
                End If

                If eventArgs.Button = System.Windows.Forms.MouseButtons.Right And bMessRelativ = True Then
                    bMessRelativ = False
                End If

                If eventArgs.Button = System.Windows.Forms.MouseButtons.Left And bZoom = True Then
                    bZoom = False
                    oPbZoom.Visible = False
                    ' A drag of 10 pixels or less in either direction counts as a click and
                    ' restores the crosshair. For a larger one, an overlay at (50,40) with a
                    ' 200x100 client area gives bounds 50,40 to 250,140 at the current zoom level.
                    If oPbZoom.Width > 10 And oPbZoom.Height > 10 Then
                        ' der Bereich der Zoom-Picturebox ist größer als 10 Punkte breit und hoch
                        sZoomBorder(wAktZoomLevel).X1 = oPbZoom.Location.X
                        sZoomBorder(wAktZoomLevel).y1 = oPbZoom.Location.Y
                        sZoomBorder(wAktZoomLevel).x2 = oPbZoom.Location.X + oPbZoom.ClientRectangle.Width
                        sZoomBorder(wAktZoomLevel).y2 = oPbZoom.Location.Y + oPbZoom.ClientRectangle.Height
                        Zoom()
                        CrosshairInit()
                    Else
                        CrosshairOnOff(True)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub picZoom_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picZoom.DoubleClick
        Try
            ' A double-click leaves zoom view only when bZoomBeforeMove is not set.
            If bZoomBeforeMove = False Then
                CrossHairTrackOnoff(False)
                PicZoomOff()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub picZoom_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles picZoom.KeyUp
        ' Unlike the form's KeyUp, releasing any key here clears bShift.
        bShift = False
    End Sub
    'Tastaturabfrage für Umschalt- und Strg-Taste
    Private Sub picZoom_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles picZoom.PreviewKeyDown
        ' Shift and Control both set the same bShift flag.
        Select Case CShort(e.KeyCode)
            Case CShort(Windows.Forms.Keys.ShiftKey)
                bShift = True
            Case CShort(Windows.Forms.Keys.ControlKey)
                bShift = True
        End Select
    End Sub

End Class
