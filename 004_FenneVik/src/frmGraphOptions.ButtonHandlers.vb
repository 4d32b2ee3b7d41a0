' Event handlers for the graph options dialog. They set the recorder time buffer, reset screen and
' print curve colors to fixed palettes, and pick curve-parameter and recorder files through file
' dialogs. The handlers share module-level state: sGraphOptions, sRecorder, sRecFile, the sFileDlg
' slots and the color arrays. Changes are passed to the graph window chosen by wGlobalHandOver,
' where 4 means gfrmGraphT and 5 means gfrmGraphX. Each file dialog gets its owner from
' LoadiniDialog and is followed by SaveiniDialog on both the OK and cancel paths. Handlers that
' load or save through a graph window close this form afterwards.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Windows.Forms
Partial Friend Class frmGraphOptions
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Converts the number in txtRecTimeBuffer to seconds using the selected unit and stores it in
	''' sGraphOptions.lRecTimeBuffer. Index 0 leaves the number as is, 1 multiplies by 60, 2 by 3600
	''' and 3 by 86400, so 2 with index 2 gives 7200. The result is capped at lMaxRecBuffer.
	''' </summary>
	Private Sub cmbBufferUnit_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBufferUnit.SelectedIndexChanged
		Try
			Dim iRecBuffer As Integer
			' Until bFormIsLoaded is set, index changes leave the stored buffer and
			' wBufferUnitIndex untouched.
			If bFormIsLoaded Then
				' CInt throws on text that is not a number, and the catch block shows it. The
				' Integer product can also overflow: 24856 with index 3 exceeds the Integer range
				' and ends in the same catch block.
				iRecBuffer = CInt(txtRecTimeBuffer.Text)
				Select Case cmbBufferUnit.SelectedIndex
					Case 1
						iRecBuffer = iRecBuffer * 60
					Case 2
						iRecBuffer = iRecBuffer * 3600
					Case 3
						iRecBuffer = iRecBuffer * 86400
				End Select
				' When capped, the unit is lowered to the first one whose limit covers the
				' maximum. Setting SelectedIndex to a new value raises this event again with the
				' same text in the smaller unit. Example with lMaxRecBuffer 3000, text 2, index 2:
				' 7200 is capped to 3000, the index drops to 1, and the re-entered call stores
				' 2*60=120.
				If iRecBuffer > lMaxRecBuffer Then
					sGraphOptions.lRecTimeBuffer = lMaxRecBuffer
					If sGraphOptions.lRecTimeBuffer <= 60 And cmbBufferUnit.SelectedIndex > 0 Then
						cmbBufferUnit.SelectedIndex = 0
					ElseIf sGraphOptions.lRecTimeBuffer <= 3600 And cmbBufferUnit.SelectedIndex > 1 Then
						cmbBufferUnit.SelectedIndex = 1
					ElseIf sGraphOptions.lRecTimeBuffer <= 86400 And cmbBufferUnit.SelectedIndex > 2 Then
						cmbBufferUnit.SelectedIndex = 2
					End If
				Else
					sGraphOptions.lRecTimeBuffer = iRecBuffer
				End If
				' Records the final unit index, which may be a lowered one, before
				' CheckMaxRecBuffer runs.
				wBufferUnitIndex = cmbBufferUnit.SelectedIndex
				Call CheckMaxRecBuffer()
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	''' <summary>
	''' LoadCurveParams takes no argument. The chosen path and file name are written to sFileDlg(5)
	''' before it is called, and the dialog opens on the same slot next time.
	''' </summary>
	Private Sub cmdCurveParamLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCurveParamLoad.Click
		Dim sCrvFile As String = ""
		Dim oDummyForm As New DummyForm
		Dim OpenDialog As New OpenFileDialog
		With OpenDialog
			.FileName = sFileDlg(5).sFileName
			.InitialDirectory = sFileDlg(5).sPath
			.Filter = sLanguage(8) & " (*.crv)|*.crv"
			.FilterIndex = 1
			.ShowReadOnly = False
			.CheckFileExists = True
			.CheckPathExists = True
			.DefaultExt = "crv"
			.Title = sLanguage(9)
			' The DummyForm passed through LoadiniDialog becomes the dialog owner. Each branch
			' calls SaveiniDialog, so every LoadiniDialog call is paired with one.
			If .ShowDialog(LoadiniDialog(oDummyForm, .Title)) = DialogResult.OK Then
				SaveiniDialog(oDummyForm)
				sFileDlg(5).sPath = GetPath(.FileName)
				sFileDlg(5).sFileName = GetFilename(.FileName)
				' For any other wGlobalHandOver value no graph window is called, but the form
				' still closes.
				Select Case wGlobalHandOver
					Case 4
						gfrmGraphT.LoadCurveParams()
					Case 5
						gfrmGraphX.LoadCurveParams()
				End Select
				Me.Close()
			Else
				SaveiniDialog(oDummyForm)
			End If
		End With
	End Sub
	''' <summary>
	''' Mirrors the load handler, but CheckFileExists is False, so a new file name is accepted for
	''' saving. The result is handed to SaveCurveParams through sFileDlg(5).
	''' </summary>
	Private Sub cmdCurveParamSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCurveParamSave.Click
		Dim sCrvFile As String = ""
		Dim SaveDialog As New SaveFileDialog
		Dim oDummyForm As New DummyForm
		With SaveDialog
			.FileName = sFileDlg(5).sFileName
			.InitialDirectory = sFileDlg(5).sPath
			.Filter = sLanguage(8) & " (*.crv)|*.crv"
			.FilterIndex = 1
			.CheckFileExists = False
			.CheckPathExists = True
			.DefaultExt = "crv"
			.Title = sLanguage(12)
			If .ShowDialog(LoadiniDialog(oDummyForm, .Title)) = DialogResult.OK Then
				sFileDlg(5).sPath = GetPath(.FileName)
				sFileDlg(5).sFileName = GetFilename(.FileName)
				SaveiniDialog(oDummyForm)
				Select Case wGlobalHandOver
					Case 4
						gfrmGraphT.SaveCurveParams()
					Case 5
						gfrmGraphX.SaveCurveParams()
				End Select
				Me.Close()
			Else
				SaveiniDialog(oDummyForm)
			End If
		End With
	End Sub
	''' <summary>
	''' vHandOver(1) selects the dark palette, otherwise the bright one. Each of slots 0 to 19 is
	''' set twice, as a lblColor BackColor for display and as an OLE integer in lCurveColor. Both
	''' arrays must stay in step index for index.
	''' </summary>
	Private Sub cmdDefaultColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaultColor.Click
		Try
			If vHandOver(1) Then
				lblColor(0).BackColor = kDarkColor0
				lblColor(1).BackColor = kDarkColor1
				lblColor(2).BackColor = kDarkColor2
				lblColor(3).BackColor = kDarkColor3
				lblColor(4).BackColor = kDarkColor4
				lblColor(5).BackColor = kDarkColor5
				lblColor(6).BackColor = kDarkColor6
				' Some slots are filled from the kDark constants and some from literals through
				' ColorFromOle. The lCurveColor side then stores the same literal directly or
				' converts it back with ColorTranslator.ToOle.
				lblColor(7).BackColor = ColorFromOle(&H800080)
				lblColor(8).BackColor = ColorFromOle(&HC0C0C0) 'Silver
				lblColor(9).BackColor = ColorFromOle(&H80FF&) 'Bronce
				'DCDocument:
				lCurveColor(0) = ColorTranslator.ToOle(kDarkColor0) 'Black
				lCurveColor(1) = ColorTranslator.ToOle(kDarkColor1) 'DkRed
				lCurveColor(2) = ColorTranslator.ToOle(kDarkColor2) 'White
				lCurveColor(3) = ColorTranslator.ToOle(kDarkColor3) 'DkGreen
				lCurveColor(4) = ColorTranslator.ToOle(kDarkColor4) 'Yellow
				lCurveColor(5) = ColorTranslator.ToOle(kDarkColor5) 'Purple
				lCurveColor(6) = ColorTranslator.ToOle(kDarkColor6) 'Green
				lCurveColor(7) = &H800080 'Purple
				lCurveColor(8) = &HC0C0C0 'Silver
				lCurveColor(9) = &H80FF& 'Bronce
				'LCC:
				lblColor(10).BackColor = ColorFromOle(&H259343) 'DkGreen
				lblColor(11).BackColor = ColorFromOle(&HFD2B0C) 'Yellow
				lblColor(12).BackColor = ColorFromOle(&H3BBE45) 'Green
				lblColor(13).BackColor = ColorFromOle(&H800086) 'DkPurple
				lblColor(14).BackColor = ColorFromOle(&H7A0008) 'DkBlue
				lblColor(15).BackColor = ColorFromOle(&HC0) 'DkRed
				lblColor(16).BackColor = ColorFromOle(&H323296) 'DkRose
				lblColor(17).BackColor = ColorFromOle(&HDEEA3C) 'LcBlue
				lblColor(18).BackColor = ColorFromOle(&H808000) 'Cyan
				lblColor(19).BackColor = ColorFromOle(&HFF00FC) 'Rose
				'DCDocument:
				lCurveColor(10) = ColorTranslator.ToOle(ColorFromOle(&H259343)) 'DkGreen
				lCurveColor(11) = ColorTranslator.ToOle(ColorFromOle(&HFD2B0C)) 'Yellow
				lCurveColor(12) = ColorTranslator.ToOle(ColorFromOle(&H3BBE45)) 'Green
				lCurveColor(13) = ColorTranslator.ToOle(ColorFromOle(&H800086)) 'DkPurple
				lCurveColor(14) = ColorTranslator.ToOle(ColorFromOle(&H7A0008)) 'DkBlue
				lCurveColor(15) = ColorTranslator.ToOle(ColorFromOle(&HC0)) 'DkRed
				lCurveColor(16) = ColorTranslator.ToOle(ColorFromOle(&H323296)) 'DkRose
				lCurveColor(17) = ColorTranslator.ToOle(ColorFromOle(&HDEEA3C)) 'LcBlue
				lCurveColor(18) = ColorTranslator.ToOle(ColorFromOle(&H808000)) 'Cyan
				lCurveColor(19) = ColorTranslator.ToOle(ColorFromOle(&HFF00FC)) 'Rose
			Else
				' The bright palette fills the same 20 slots in both arrays, including the second
				' group of ten.
				lblColor(0).BackColor = kBrightColor0
				lblColor(1).BackColor = kBrightColor1
				lblColor(2).BackColor = kBrightColor2
				lblColor(3).BackColor = ColorFromOle(&H8000) 'Dark Green
				lblColor(4).BackColor = ColorFromOle(&HFFFF&) 'yellow
				lblColor(5).BackColor = ColorFromOle(&H800000)
				lblColor(6).BackColor = ColorFromOle(&HFF00&) 'Green
				lblColor(7).BackColor = ColorFromOle(&HFFFF00)
				lblColor(8).BackColor = ColorFromOle(&HFF00FF)
				lblColor(9).BackColor = ColorFromOle(&H80FF&) 'Bronce
				'DCDocument:
				lCurveColor(0) = ColorTranslator.ToOle(kBrightColor0) 'Black
				lCurveColor(1) = ColorTranslator.ToOle(kBrightColor1) 'DkRed
				lCurveColor(2) = ColorTranslator.ToOle(kBrightColor2) 'White
				lCurveColor(3) = &H8000 'DkGreen
				lCurveColor(4) = &HFFFF& 'Yellow
				lCurveColor(5) = &H800000
				lCurveColor(6) = &HFF00& 'Green
				lCurveColor(7) = &HFFFF00
				lCurveColor(8) = &HFF00FF 'DkPurple
				lCurveColor(9) = &H80FF& 'Bronce
				'LCC:
				lblColor(10).BackColor = ColorFromOle(&H800080) 'Purple
				lblColor(11).BackColor = ColorFromOle(&HC0)
				lblColor(12).BackColor = ColorFromOle(&H4C6AD) 'Bronce
				lblColor(13).BackColor = ColorFromOle(&HC3B2) 'Olive
				lblColor(14).BackColor = ColorFromOle(&H98A2EC) 'Rose
				lblColor(15).BackColor = ColorFromOle(&H7A0008) 'DkBlue
				lblColor(16).BackColor = ColorFromOle(&H2458A3) 'Mustard
				lblColor(17).BackColor = ColorFromOle(&H80C0) 'LcBrown
				lblColor(18).BackColor = ColorFromOle(&HFF00FC) 'LcBlue
				lblColor(19).BackColor = ColorFromOle(&HFD2B0C)
				'DCDocument:
				lCurveColor(10) = ColorTranslator.ToOle(ColorFromOle(&H800080)) 'Purple
				lCurveColor(11) = ColorTranslator.ToOle(ColorFromOle(&HC0)) 'Red
				lCurveColor(12) = ColorTranslator.ToOle(ColorFromOle(&H4C6AD)) 'Bronce
				lCurveColor(13) = ColorTranslator.ToOle(ColorFromOle(&HC3B2)) 'Olive
				lCurveColor(14) = ColorTranslator.ToOle(ColorFromOle(&H98A2EC)) 'Rose
				lCurveColor(15) = ColorTranslator.ToOle(ColorFromOle(&H7A0008)) 'DkBlue
				lCurveColor(16) = ColorTranslator.ToOle(ColorFromOle(&H2458A3)) 'Mustard
				lCurveColor(17) = ColorTranslator.ToOle(ColorFromOle(&H80C0)) 'LcBrown
				lCurveColor(18) = ColorTranslator.ToOle(ColorFromOle(&HFF00FC)) 'LcBlue
				lCurveColor(19) = ColorTranslator.ToOle(ColorFromOle(&HFD2B0C)) 'Yellow
			End If
			' This handler only raises bColorChanged. No graph is redrawn here.
			bColorChanged = True
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	'Setzt Farbe der Graphik - Druckdateien un Farbfeldern auf Ursrungswerten
	Private Sub cmdDefaultPrintColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDefaultPrintColor.Click
		Try
			lblPrintColor(0).BackColor = kPrintColor0
			lblPrintColor(1).BackColor = kPrintColor1
			lblPrintColor(2).BackColor = kPrintColor2
			lblPrintColor(3).BackColor = kPrintColor3
			lblPrintColor(4).BackColor = kPrintColor4
			lblPrintColor(5).BackColor = kPrintColor5
			lblPrintColor(6).BackColor = ColorFromOle(&H808000)
			lblPrintColor(7).BackColor = kPrintColor7
			lblPrintColor(8).BackColor = ColorFromOle(&HC0C0C0)
			lblPrintColor(9).BackColor = ColorFromOle(&H80FF&) 'Bronce
			'LCC:
			lblPrintColor(10).BackColor = ColorFromOle(&H800080) 'Purple
			lblPrintColor(11).BackColor = ColorFromOle(&HFF00FC) 'LcBlue
			lblPrintColor(12).BackColor = ColorFromOle(&HFD2B0C) 'Yellow
			lblPrintColor(13).BackColor = ColorFromOle(&H98A2EC) 'Rose
			lblPrintColor(14).BackColor = ColorFromOle(&H4C6AD) 'Bronce
			lblPrintColor(15).BackColor = ColorFromOle(&HC3B2) 'Olive
			lblPrintColor(16).BackColor = ColorFromOle(&HC0) 'Red
			lblPrintColor(17).BackColor = ColorFromOle(&H2458A3) 'Op.Green
			lblPrintColor(18).BackColor = ColorFromOle(&H8080) 'Brown
			lblPrintColor(19).BackColor = ColorFromOle(&H800000) 'DkBlue
			'DCDocument:
			lCurvePrintColor(0) = ColorTranslator.ToOle(kPrintColor0) 'Black
			lCurvePrintColor(1) = ColorTranslator.ToOle(kPrintColor1) 'DkRed
			lCurvePrintColor(2) = ColorTranslator.ToOle(kPrintColor2) 'DkGreen
			lCurvePrintColor(3) = ColorTranslator.ToOle(kPrintColor3) 'Brown
			lCurvePrintColor(4) = ColorTranslator.ToOle(kPrintColor4) 'Blue
			lCurvePrintColor(5) = ColorTranslator.ToOle(kPrintColor5) 'Purple
			lCurvePrintColor(6) = &H808000 'Cyan
			lCurvePrintColor(7) = ColorTranslator.ToOle(kPrintColor7) 'Grey
			lCurvePrintColor(8) = &HC0C0C0 'Silver
			lCurvePrintColor(9) = &H80FF& 'Bronce
			lCurvePrintColor(10) = &H800080 'purple
			lCurvePrintColor(11) = &HFF00FC 'LcBlue
			lCurvePrintColor(12) = &HFD2B0C 'Yellow
			lCurvePrintColor(13) = &H98A2EC 'Rose
			lCurvePrintColor(14) = &H4C6AD 'Bronce
			lCurvePrintColor(15) = &HC3B2 'Olive
			lCurvePrintColor(16) = &HC0 'Red
			lCurvePrintColor(17) = &H2458A3 'Op.Green
			lCurvePrintColor(18) = &H8080 'Brown
			lCurvePrintColor(19) = &H800000 'DkBlue
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	''' <summary>
	''' Copies the current recorder file, recorder settings and graph options into the X set
	''' (sFileDlg(13), sRecorderX, sGraphOptionsX) when wGlobalHandOver is 5, or into the T set
	''' (sFileDlg(3), sRecorderT, sGraphOptionsT) when it is 4. Other values copy nothing.
	''' </summary>
	Private Sub SetGraphOptions()
		Try
			If wGlobalHandOver = 5 Then 'X-Vorgabewerte für LoadCurves
				sFileDlg(13) = sRecFile
				sRecorderX = sRecorder
				sGraphOptionsX = sGraphOptions
			ElseIf wGlobalHandOver = 4 Then 'T-Vorgabewerte für LoadCurves
				sFileDlg(3) = sRecFile
				sRecorderT = sRecorder
				sGraphOptionsT = sGraphOptions
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	Private Sub cmdGetFileInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetFileInfo.Click
		Try
			' Each click flips bShowInfo. When it turns on, the file info is read before it is
			' shown. When it turns off, ShowRecInfo receives False.
			sGraphOptions.bShowInfo = Not sGraphOptions.bShowInfo
			If sGraphOptions.bShowInfo Then
				Call GetRecorderFileInfo()
				Call ShowRecorderFileInfo()
			Else
				Call ShowRecInfo(sGraphOptions.bShowInfo)
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	'Liest Kurven-Positionen einer per Recorder-Datei gespeicherten Kurve
	Private Sub cmdRecLoadData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecLoadData.Click
		' If the file does not exist, nothing happens and the form stays open without a message.
		' If animation is checked, no positions are read and bRecLoadData is left unchanged, but
		' the form still closes.
		If System.IO.File.Exists(sRecFile.sPath & sRecFile.sFileName) Then
			If chkRecAnimation.CheckState = CheckState.Unchecked Then
				Call GetCurvePositions()
				bRecLoadData = True
			End If
			Me.Close()
		End If
	End Sub
	'Shows a recorder database file
	Private Sub cmdRecLoadData2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecLoadData2.Click
		' Unlike cmdRecLoadData, this handler does not check that the file exists before passing
		' the path and sRecorder.wRecSelect on.
		Call ShowRecoderDBFile(sRecFile.sPath & sRecFile.sFileName, sRecorder.wRecSelect)
		Me.Close()
	End Sub
	Private Sub cmdRecBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRecBrowse.Click
		Try
			' Once a file has been chosen, bShowInfo is forced on so its info appears at once,
			' whatever the toggle state was.
			If GetRecorderFileName() Then
				sGraphOptions.bShowInfo = True
				Call GetRecorderFileInfo()
				Call ShowRecorderFileInfo()
				'Show recorder database file
				If GetFileExtension(sRecFile.sFileName) = ".recdb" Then
					cmdRecLoadData2.Visible = True
					fraLoadRecord.Visible = False
					chkAutoFileName.Enabled = False 'Deactivate all other controls.
					chkBinRec.Enabled = False
					lblRecTimeLimit.Visible = False
				Else
					cmdRecLoadData2.Visible = False
					fraLoadRecord.Visible = True
					chkAutoFileName.Enabled = True  'Activate all other controls.
					chkBinRec.Enabled = True
					lblRecTimeLimit.Visible = True
				End If
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	'Falls bSaveCurrentData: Beendet AutoSpeicherung des Kurvenbildes.
	Private Function GetRecorderFileName() As Boolean
		Dim oDummyForm As New DummyForm
		Dim SaveDialog As New SaveFileDialog
		Try
			GetRecorderFileName = False
			With SaveDialog
				.FileName = sRecFile.sFileName
				.InitialDirectory = sRecFile.sPath
				.Filter = sLanguage(40) & " (*.rec)|*.rec" & "|" & sLanguage(2054) & " (*.recdb)|*.recdb"
				' The initial filter follows the current file: .recdb starts on filter 2, anything
				' else on filter 1 with rec as the default extension.
				If GetFileExtension(sRecFile.sFileName) = ".recdb" Then
					.FilterIndex = 2
					.DefaultExt = "recdb"
				Else
					.DefaultExt = "rec"
					.FilterIndex = 1
				End If
				.CheckFileExists = False
				.CheckPathExists = True
				.OverwritePrompt = False
				.Title = sLanguage(41)
				If .ShowDialog(LoadiniDialog(oDummyForm, .Title)) = DialogResult.OK Then
					SaveiniDialog(oDummyForm)
					' Re-enables the save button that cmdSaveCurrentData disables after each run,
					' but only while bSaveCurrentData is set.
					If bSaveCurrentData Then cmdSaveCurrentData.Enabled = True '15.04.03
					sRecFile.sPath = GetPath(.FileName)
					sRecFile.sFileName = GetFilename(.FileName)
					GetRecorderFileName = True
				Else
					SaveiniDialog(oDummyForm)
				End If
			End With
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Function
	''' <summary>
	''' Passes the chosen full path back through sCrvFile, which keeps its old value on cancel or
	''' error. The dialog starts in sRecFile.sPath, not in the sFileDlg(5) folder used by the curve
	''' parameter buttons.
	''' </summary>
	Private Function GetCrvFileName(ByRef sCrvFile As String) As Boolean
		Dim oDummyForm As New DummyForm
		Dim OpenDialog As New OpenFileDialog
		Try
			GetCrvFileName = False
			With OpenDialog
				.FileName = ""
				.InitialDirectory = sRecFile.sPath
				.Filter = sLanguage(40) & " (*.crv)|*.crv"
				.FilterIndex = 1
				.CheckFileExists = True
				.CheckPathExists = True
				.ShowReadOnly = False
				.DefaultExt = "crv"
				.Title = sLanguage(41)
				If .ShowDialog(LoadiniDialog(oDummyForm, .Title)) = DialogResult.OK Then
					SaveiniDialog(oDummyForm)
					sCrvFile = .FileName
					GetCrvFileName = True
				Else
					SaveiniDialog(oDummyForm)
				End If
			End With
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Function
	Private Sub cmdSaveCurrentData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveCurrentData.Click
		Try
			' If the folder is missing, a warning is shown and nothing is saved, but the button is
			' still disabled below.
			If Not System.IO.Directory.Exists(sRecFile.sPath) Then
				MsgBox(sLanguage(37), MsgBoxStyle.Exclamation, sLanguage(174))
			Else
				' SetGraphOptions runs first, so the graph window sees the current options in its
				' X or T set before saving.
				Call SetGraphOptions()
				Select Case wGlobalHandOver
					Case 4 'Recorder (T)
						'Set vorgabewerte für LoadCurves
						sFileDlg(3) = sRecFile
						gfrmGraphT.SaveCurrentData()
						sRecFile = sFileDlg(3)
					Case 5
						sFileDlg(13) = sRecFile
						gfrmGraphX.SaveCurrentData()
						sRecFile = sFileDlg(13)
				End Select
				' Clearing bSaveCurrentData means a later browse will not re-enable the button.
				bSaveCurrentData = False
				Call GetRecorderFileInfo()
				Call ShowRecorderFileInfo()
			End If
			Me.cmdSaveCurrentData.Enabled = False
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	' *** Hotkeys *********************************
	Private Sub frmGraphOptions_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Try
			' Key presses on the form go to the shared GlobalKeyHandler together with this form.
			GlobalKeyHandler(eventArgs, Me)
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub
	' *** End *************************************
	
End Class
