' Shows a hex and ASCII dump of device memory read over the communication link, 1024 bytes per
' refresh, from a start address typed by the user and in a mode picked with indexed radio buttons.
' Load wires up the radio buttons, restores the window position and then fakes an Enter in the
' address box, which parses the address and triggers the first ReadMem. The address box, the mode
' buttons, the update button and ConnectionStatusChange all funnel into ReadMem through the shared
' fields lStartAddress, lLength and wMode. A separate button writes a fixed 300 KB range to a
' binary file in 1 KB chunks.
Option Strict Off
Option Explicit On

Imports FenneVik.Files
Imports FenneVik.MainModule
Imports FenneVik.ReflectionInfo

Friend Class frmMemory
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Stays False until the end of Load, so Resize and the mode buttons do nothing while the form
	''' is still being built.
	''' </summary>
	Private bFormIsLoaded As Boolean = False
	Private lStartAddress As Integer
	Private lLength As Integer
	''' <summary>
	''' Index of the checked memory radio button, passed unchanged as the mode argument of
	''' CommReadMemory.
	''' </summary>
	Private wMode As Short
	
	
	Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Me.Visible Then
			HelpProvider1.HelpNamespace = Definitionen.sHelpFile
		End If
	End Sub
	
	
	Private Sub cmdUpdate_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdate.Click
		ReadMem()
	End Sub
	
	Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
		
		Dim hFile As Short
		Dim bData() As Byte
		Dim sBuffer As String = ""
		Dim lAddress As Integer
		Dim lSize As Integer

		' Fixed dump range: 307200 bytes (300 chunks of 0x400 = 1024) from 0x10000 in mode 0.
		' These are the shared fields, so later refreshes read from 0x10000 in mode 0 until the
		' address or mode changes.
		lLength = 307200
		lStartAddress = &H10000
		wMode = 0

		lSize = &H400
 		 
		If (Kommunikation.bOnline) Then

			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

			lAddress = lStartAddress
			' sInBuffer is cleared before each request so only that chunk's reply is appended.
			' Because 307200 is an exact multiple of 1024, the short-tail branch is not reached
			' with these numbers and the loop ends when lLength hits 0.
			Do
				Kommunikation.sInBuffer = ""
				
				If (lLength < lSize) Then
					If (Kommunikation.CommReadMemory(lAddress, lLength, wMode)) Then
						sBuffer = sBuffer & Kommunikation.sInBuffer
						lLength = 0
					Else
						'Not supported yet
						Exit Do
					End If
				Else
					If (Kommunikation.CommReadMemory(lAddress, lSize, wMode)) Then
						sBuffer = sBuffer & Kommunikation.sInBuffer
						lLength = lLength - lSize
						lAddress = lAddress + lSize
					Else
						' The first failed read ends the loop; whatever was collected before it is
						' still written below.
						Exit Do
					End If

				End If

			Loop While lLength > 0
			
			
			If AS_module.LenB(sBuffer) Then
				
				hFile = FreeFile()
				
				' Code page 28591 (ISO-8859-1) maps each character 0 to 255 to one byte, turning
				' the one-char-per-byte reply string back into raw bytes.
				bData = System.Text.Encoding.GetEncoding(28591).GetBytes(sBuffer)
				
				FileOpen(hFile, "test.dwn", OpenMode.Binary, OpenAccess.Write)
				
				' Record position 1 writes the bytes from the start of the file.
				FilePut(hFile, bData, 1)
				
				FileClose(hFile)
			End If
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End If
		
	End Sub
	
	Private Sub frmMemory_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim ctl As System.Windows.Forms.RadioButton
		Dim i As Short
		
		i = 0
		lStartAddress = - 1
		lLength = 1024
		wMode = 0
		
		ctl = Nothing
		
		' Finds the radio buttons named _optMemory_0, _optMemory_1 and so on until a name is
		' missing, gives each its index in the control array and attaches the shared
		' CheckedChanged handler, which has no Handles clause.
		Do While True
			ctl = CType(GetControlByName("_optMemory_" & CStr(i), Me), System.Windows.Forms.RadioButton)
			
			If Not IsNothing(ctl) Then
				optMemory.SetIndex(ctl, i)
				
				AddHandler ctl.CheckedChanged, New System.EventHandler(AddressOf optMemory_CheckedChanged)
				
				i = CShort(i + 1)
			Else
				Exit Do
			End If
		Loop 
		Me.Tag = kShowMemoryNumber
		
		If Kommunikation.bOnline Then
			' Probe read of 2 bytes at address 0 in mode 1; if the read succeeds but returns
			' nothing, the first two mode buttons are hidden.
			If Kommunikation.CommReadMemory(0, 2, 1) Then
				If Len(Kommunikation.sInBuffer) = 0 Then
                    optMemory.Item(0).Visible = False
                    optMemory.Item(1).Visible = False
                End If
			End If
		End If
		
		Files.IniLoadPos(Me, "ReadMemory")
		
		SetLanguageText()
		
		ResizeForm()

		' Global flag that stays set while the form is open; FormClosed clears it.
		Definitionen.bMemoryActiv = True
		
		' Simulated Enter: parses and normalizes the address box. Because lStartAddress is -1
		' here, the first ReadMem runs unless the box parses to 0xFFFFFFFF, which also maps to -1.
		txtAddress_KeyPress(txtAddress, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
		
		bFormIsLoaded = True
		
	End Sub
	
	Private Sub ResizeForm()
		Dim wListHeight As Short
		
		' The list fills the client area minus the picture and a top margin above and below.
		' Example: height 400, picture 50, list top 8 gives 400 - 50 - 16 = 334.
		wListHeight = CShort(Me.ClientSize.Height - Me.picMemory.Height - (2 * Me.lstMemory.Top))
		
		' The list never shrinks below twice the picture height.
		Me.lstMemory.Height = CInt(System.Math.Max(Me.picMemory.Height * 2, wListHeight))
		Me.lstMemory.Width = Me.ClientSize.Width - (2 * Me.lstMemory.Left)
		
		Me.picMemory.Top = Me.lstMemory.Height + (2 * Me.lstMemory.Top)
		
		Me.MinimumSize = New System.Drawing.Size(Me.picMemory.Width + (2 * Me.picMemory.Left), Me.picMemory.Height * 4)
	End Sub
	
	Private Sub cmdClear_Click()
		lstMemory.Items.Clear()
	End Sub
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub frmMemory_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		MainModule.GlobalKeyHandler(eventArgs, Me)
	End Sub
	
	Private Sub frmMemory_Resize(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
		If bFormIsLoaded Then
			ResizeForm()
		End If
	End Sub
	
	Private Sub frmMemory_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		
		Files.IniSavePos(Me, "ReadMemory")
		
		Definitionen.bMemoryActiv = False
	End Sub
	
	Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		Select Case eStatus
			
			' Closes the form if the connected governor lacks the memory command; otherwise
			' re-enables input and refreshes.
			Case Kommunikation.eCommStatus.eChangeToOnline
				If (Not Kommunikation.sGovernor.bMemoryCommand) Then
					Me.Close()
				Else
					txtAddress.Enabled = True
					optMemory(0).Enabled = True
					optMemory(1).Enabled = True
					cmdUpdate.Enabled = True
					ReadMem()
				End If
			' Going offline only disables input; the last dump stays in the list.
			Case Kommunikation.eCommStatus.eChangeToOffline
				txtAddress.Enabled = False
				optMemory(0).Enabled = False
				optMemory(1).Enabled = False
				cmdUpdate.Enabled = False
		End Select
	End Sub
	
	Public Sub SetLanguageText()
		Dim FontStyle As System.Drawing.FontStyle
		
		FontStyle = System.Drawing.FontStyle.Regular
		
		' Applies the general form font first, then overrides it with the configured font, which
		' the list also uses.
		MainModule.SetFormFont(Me, "")
		FontStyle = AS_module.GetFontStyle(Definitionen.sFont.bBold, Definitionen.sFont.bItalic, False, False)
		Me.Font = New System.Drawing.Font(Definitionen.sFont.sName, Definitionen.sFont.wSize, FontStyle, System.Drawing.GraphicsUnit.Point, Definitionen.sFont.cCharset)
		lstMemory.Font = Me.Font

	End Sub
	
	Private Sub ReadMem()
		Dim sStringToPrint As String = ""
		Dim sVerticalText As String = ""
		Dim i As Short
		Dim k As Short
		Dim iByte As Short
		Dim lAddress As Integer
		
		' Every refresh requests 1024 bytes; after a successful read lLength is replaced by the
		' actual reply length.
		lLength = 1024

		If (Kommunikation.bOnline) Then
			
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            If (Kommunikation.CommReadMemory(lStartAddress, lLength, wMode)) Then
                
                lLength = AS_module.LenB(Kommunikation.sInBuffer)
                
                If lLength <> 0 Then
                    
                    ' Repaints of the main window are suspended while the list is refilled and
                    ' released again after the last line.
                    Definitionen.LockWindowUpdate(AS_module.gfrmMain.Handle.ToInt32())
                    
                    lstMemory.Items.Clear()
                    
                    lAddress = lStartAddress

                    'Next byte position in line
                    sStringToPrint = "  " & "0x" & AS_module.RightString("00000000" & Hex(lAddress), 8) & Space(2)
                    'First byte position as ASCII in line
                    sVerticalText = "  "

                    k = 0
                    ' Each line is two spaces, "0x", an 8-digit address, two spaces, " XX" per
                    ' byte, then the ASCII column. Bytes below 32 show as ".". Example: 20 bytes
                    ' at 0x00010000 give a full 16-byte line and a 4-byte line at 0x00010010.
                    For i = 1 To AS_module.LenB(Kommunikation.sInBuffer)
                        k = CShort(k + 1)
                        iByte = AscW(AS_module.MidString(Kommunikation.sInBuffer, i - 1, 1))

                        sStringToPrint = sStringToPrint & " " & AS_module.RightString("00" & Hex(iByte), 2)

                        If iByte >= 32 Then
                            sVerticalText = sVerticalText & Chr(iByte)
                        Else
                            sVerticalText = sVerticalText & "."
                        End If

                        If k Mod 16 = 0 Then
                            'Last byte position in line (mod 16) is last (string cut)
                            lstMemory.Items.Add(sStringToPrint & sVerticalText)
                            ' k is 16 here, so the next line's address advances by 16.
                            lAddress = lAddress + k
                            'Next byte position in line
                            sStringToPrint = "  " & "0x" & AS_module.RightString("00000000" & Hex(lAddress), 8) & Space(2)
                            'First byte position as ASCII in line
                            sVerticalText = "  "

                            k = 0
                        Else
                            'Middle byte position in line (mod 16 / 2 == 0)
                            If k Mod 8 = 0 Then
                                sStringToPrint = sStringToPrint & "  "
                                sVerticalText = sVerticalText & "  "
                            End If
                        End If

                    Next i

                    ' Emits the partial last line when the reply length is not a multiple of 16.
                    If k > 0 Then
                        lstMemory.Items.Add(sStringToPrint & sVerticalText)
                    End If

                    Definitionen.LockWindowUpdate(0)

                Else
                    MainModule.NORROLIXMsgBox("This memory range is not available.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Note", -1)
                End If
                
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            
        End If
		
	End Sub
	
	
	Private Sub optMemory_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		If Not bFormIsLoaded Then
			Exit Sub
		End If
		' CheckedChanged fires for the button being unchecked too; only the newly checked one
		' acts, and only if the mode actually changes.
		If eventSender.Checked Then
			Dim Index As Short = CShort(optMemory.GetIndex(CType(eventSender, System.Windows.Forms.RadioButton)).Value)
			If wMode <> Index Then
				wMode = Index
				ReadMem()
			End If
		End If
	End Sub
	Private Sub txtAddress_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAddress.Enter
        Dim ctl As System.Windows.Forms.TextBox = CType(eventSender, System.Windows.Forms.TextBox)
        ' Deferred with BeginInvoke so select-all runs after the Enter event has finished.
        Me.BeginInvoke(New Action(Sub() AS_module.SelectAllText(ctl)))
    End Sub

    Private Sub txtAddress_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAddress.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		Dim sText As String = ""
		Dim iAdress As Integer
		
		
		' Only Enter commits. With a "0x" prefix the rest is read as hex; the trailing "&" makes
		' Val treat it as Long, so values from 0x80000000 up stay positive. Otherwise it is read
		' as decimal, and non-numeric text gives 0.
		If KeyAscii = 13 Then
			KeyAscii = 0
			sText = Trim(txtAddress.Text)
			
			If AS_module.LeftString(sText, 2) = "0x" Then
				iAdress = ToAddress(Val("&H" & AS_module.RightString(sText, Len(sText) - 2) & "&"))
			Else
				iAdress = ToAddress(Val(sText))
			End If
			
			' Rewrites the box in canonical form, e.g. "0x10" or "16" both become "0x00000010".
			txtAddress.Text = "0x" & AS_module.RightString("00000000" & Hex(iAdress), 8)
			txtAddress.SelectionStart = 0
			txtAddress.SelectionLength = Len(txtAddress.Text)
			
			' Re-reads only when the address changed, so pressing Enter again or leaving the box
			' does not repeat the request.
			If lStartAddress <> iAdress Then
				lStartAddress = iAdress
				ReadMem()
			End If
		End If
		' KeyChar becomes Chr(0) for Enter and is marked handled, so the key is swallowed.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub txtAddress_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAddress.Leave
		' Leaving the box commits the address just like Enter.
		txtAddress_KeyPress(txtAddress, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub
	
	' Keeps the low 32 bits of the value as a signed Integer, so addresses from 0x80000000 up fit.
	Private Function ToAddress(ByVal dValue As Double) As Integer
		' Reduces the value modulo 2^32 into 0..4294967295. Example: -1 gives -1 + 4294967296 =
		' 4294967295, and 4294967312 gives 16. On little-endian systems the first four bytes are
		' the low 32 bits, so 4294967295 comes back as -1.
		Dim lValue As Long = CLng(dValue - System.Math.Floor(dValue / 4294967296.0) * 4294967296.0)
		Return BitConverter.ToInt32(BitConverter.GetBytes(lValue), 0)
	End Function
	
	Private Sub cmdCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopy.Click
		Dim i As Integer
		Dim sLine As String
		Dim sClipboardstr As New System.Text.StringBuilder
        'copy all lines of the listbox to the clipboard
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Joins every list line with a line break, then replaces the clipboard contents. Any
            ' exception is shown in a message box.
            For i = 0 To lstMemory.Items.Count - 1 Step 1
                sLine = lstMemory.Items.Item(i).ToString()
                sClipboardstr.AppendLine(sLine)
            Next
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(sClipboardstr.ToString())
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
End Class
