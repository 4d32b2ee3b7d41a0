' Shows the communication debug log in a list and lets the user start or stop logging, clear the
' list and save it as a text file. Load builds the list font from the shared font settings and
' restores the saved window position with bFormInit set, so layout is skipped. It then lays out
' the controls once and sets bFormIsLoaded, after which each Resize runs the layout again.
' Starting and stopping logging flips the shared bCommDebug flag and keeps the main menu check
' mark in step with it. Closing clears both shared flags and stores the window position.
Option Strict Off
Option Explicit On
Friend Class frmCommDebug
	Inherits System.Windows.Forms.Form

	Dim bFormIsLoaded As Boolean = False
	''' <summary>
	''' True only while Load restores the saved position, so resize events raised by that restore do
	''' not run ResizeForm.
	''' </summary>
	Dim bFormInit As Boolean
	
    Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If

    End Sub
    Public Sub ResizeForm()
		Dim wHeight As Short

		' Layout is skipped while the window is minimized, because its client area then has no
		' usable size.
		If bFormInit Or Me.WindowState = System.Windows.Forms.FormWindowState.Minimized Then Exit Sub

		lstCommDebug.Width = Me.ClientSize.Width
		wHeight = Me.ClientSize.Height - picCommDebug.Height
		lstCommDebug.Height = wHeight

		' The form can't shrink below the strip's width, or below its height plus the caption and
		' the top and bottom frame borders.
		Me.MinimumSize = New System.Drawing.Size(picCommDebug.Width, picCommDebug.Height + SystemInformation.CaptionHeight + 2 * SystemInformation.FrameBorderSize.Height)

		picCommDebug.Top = Me.ClientSize.Height - picCommDebug.Height

	End Sub
	
	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        
    End Sub
	
	Private Sub cmdClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClear.Click
		lstCommDebug.Items.Clear()
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Dim hFile As Short
		Dim sFile As String = ""
		Dim i As Integer
		
		Dim DialogForm As New DummyForm
		Dim dlgSave As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
		
		Try
			
			With dlgSave
				.FileName = ""
				.InitialDirectory = ""
				.Filter = "Textfiles (*.txt)|*.txt"
				.FilterIndex = 1
				.DefaultExt = "txt"
				.Title = "Save Comm Debug"
				.CheckFileExists = False
				.CheckPathExists = True
				'Falls die Datei existiert wird dies als Bestätigung mit "Ok" zurückgegeben, gleichzeitig erfolgt eine Sicherheitsabfrage für Überschreiben/Abbrechen
				
				If .ShowDialog(CMDialog.LoadiniDialog(DialogForm, .Title)) = System.Windows.Forms.DialogResult.OK Then
					' SaveiniDialog runs on both the OK branch and the cancel branch, so
					' DialogForm is handled the same way whatever the user picks.
					CMDialog.SaveiniDialog(DialogForm)
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
					
					sFile = .FileName
					
					hFile = FreeFile
					' Output mode replaces the contents of an existing file.
					FileOpen((hFile), sFile, OpenMode.Output, OpenAccess.Write)
					
					' Finally closes the file and restores the cursor even if a write fails; the
					' exception then reaches the outer Catch.
					Try
						For i = 0 To lstCommDebug.Items.Count - 1
							PrintLine(hFile, lstCommDebug.Items.Item(i))
						Next 
					Finally
						FileClose((hFile))
						System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					End Try
				Else
					CMDialog.SaveiniDialog(DialogForm)
				End If
			End With
			
		Catch ex As Exception
			GlobalErrorHandler()
		End Try		
		
	End Sub
	
	Private Sub cmdStartStopLogging_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartStopLogging.Click
		
		With sCommDebug
			
			If bCommDebug Then
				gfrmMain.MenuItemCommDebug.Checked = False
				
				bCommDebug = False
				Me.Text = "Comm Data Logger - Logging Off"
				Me.cmdStartStopLogging.Text = "Start Logging"
				
				Dim bAktScroll As Boolean
				' True when exactly wListCount items follow the top visible item before the last
				' one, e.g. 100 items, TopIndex 79 and wListCount 20.
				If (lstCommDebug.Items.Count - lstCommDebug.TopIndex - 1) = .wListCount Then
					bAktScroll = True
				Else
					bAktScroll = False
				End If
				CommDebugAddItem("--------------------------------------- Logging Stopped ---------------------------------------")
				
				If bAktScroll Then
					If lstCommDebug.Items.Count - 1 > .wListCount Then
						' Restores that relation after the stop marker is added; if the list then
						' holds 101 items, TopIndex becomes 80.
						lstCommDebug.TopIndex = lstCommDebug.Items.Count - .wListCount - 1
					End If
				End If
				
			Else
				' Starting clears the counters and buffers and takes a new timer base, so each
				' session begins fresh.
				.wLastCommand = 0
				.wCount = 0
				.sString = ""
				.sAscString = ""
				.lTimer = GetWinMsTimer()
				
				gfrmMain.MenuItemCommDebug.Checked = True
				
				bCommDebug = True
				Me.Text = "Comm Data Logger - Logging On"
				Me.cmdStartStopLogging.Text = "Stop Logging"
			End If
			
		End With
		
	End Sub
	
	Private Sub frmCommDebug_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		GlobalKeyHandler(eventArgs, Me)
	End Sub
	
	Private Sub frmCommDebug_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim style As FontStyle
        Try
            style = FenneVik.GetFontStyle(sFont.bBold, sFont.bItalic, False, False)

            lstCommDebug.Font = New Font(sFont.sName, CSng(sFont.wSize), style, GraphicsUnit.Point, sFont.cCharset)

            Me.Tag = kCommDebugNumber

            bFormInit = True
            ' IniLoadPos runs with the guard set, and bFormIsLoaded is still False, so the single
            ' layout pass comes only afterwards.
            Files.IniLoadPos(Me, "CommDebug")
            bFormInit = False

            ResizeForm()
            SetLanguageText()

            bCommDebugActiv = True
            bFormIsLoaded = True

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub
    Private Sub frmCommDebug_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

        If bFormIsLoaded Then
            ResizeForm()
        End If

    End Sub
    Private Sub frmCommDebug_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bFormWaitingActive = False Then Me.Visible = False
        gfrmMain.MenuItemCommDebug.Checked = False
		' Closing also stops logging, but without adding the stop marker.
		bCommDebug = False
		IniSavePos(Me, "CommDebug")
		
		bCommDebugActiv = False
		
	End Sub
	
   
	Public Sub SetLanguageText()
        Dim style As FontStyle
        ' The font is applied to the whole form first; the list font is then set again from sFont,
        ' with the charset taken from sDesktopFont.
        SetFormFont(Me, "")
		
		style = FenneVik.GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
		lstCommDebug.Font = New Font(sFont.sName, CSng(sFont.wSize), style, GraphicsUnit.Point, sDesktopFont.cCharset)
		
	End Sub
End Class
