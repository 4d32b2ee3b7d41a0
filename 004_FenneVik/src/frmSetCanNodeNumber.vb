' A form for viewing and editing CAN node-number parameters. The constructor receives an array of
' parameter numbers. Load then gathers the numbered text boxes and labels, wires their events and
' fills in texts. Enter, Leave, KeyPress and KeyDown on a box all lead to CommitNodeNumber, which
' writes the changed parameter and shows the reset notice. On close, a visible notice prompts to
' save and reset the unit, while communication status changes close the form at once.
Option Strict Off
Option Explicit On

Friend Class frmSetCanNodeNumber
	Inherits System.Windows.Forms.Form
	
	Dim txtCanOpenConfig As New List(Of System.Windows.Forms.TextBox)  'List of textboxes for the can open settings
	Dim lblNodeNo As New List(Of System.Windows.Forms.Label)  'List of labels for the can open settings
	''' <summary>
	''' Parameter numbers, matched to text boxes by position; CommitNodeNumber reads entry i for box
	''' i.
	''' </summary>
	Dim lCanOpenConfigParam() As Integer
	Dim bConfiguration2Or4 As Boolean
	Dim bConfigNORROLIXCan As Boolean
	
	Public Sub New(ByVal Config() As Integer, Optional ByVal bNorrolixCan As Boolean = False)
		MyBase.New()
		InitializeComponent()

		' With four or fewer entries, table row 1 is collapsed to zero height.
		If Config.Count <= 4 Then
			fraTablePanel.RowStyles.Item(1).SizeType = SizeType.Absolute
			fraTablePanel.RowStyles.Item(1).Height = 0
			bConfiguration2Or4 = True
		End If
		
		lCanOpenConfigParam = Config
		
		' The reset notice also marks unsaved changes, which the Closed handler checks.
		lblResetText.Visible = False
		
		bConfigNORROLIXCan = bNorrolixCan
		
	End Sub
	
	
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub frmSetCanNodeNumber_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
			Dim iCount As Integer
			Dim txt As System.Windows.Forms.TextBox
			Dim lbl As System.Windows.Forms.Label
			
			iCount = 0
			' Names are probed from index 0 upward and the scan stops at the first missing one, so
			' with boxes _0, _1 and _3 only two are collected.
			Do 
				txt = CType(ReflectionInfo.getControlByName("_txtCanOpenConfig_" & iCount, Me), System.Windows.Forms.TextBox)
				If Not IsNothing(txt) Then
					' An empty context menu replaces the default text-box menu.
					txt.ContextMenu = New System.Windows.Forms.ContextMenu
					txtCanOpenConfig.Add(txt)
					AddHandler txt.Enter, AddressOf txtCanOpenConfig_Enter
					AddHandler txt.KeyPress, AddressOf txtCanOpenConfig_KeyPress
					AddHandler txt.KeyDown, AddressOf txtCanOpenConfig_KeyDown
					AddHandler txt.Leave, AddressOf txtCanOpenConfig_Leave
					iCount = iCount + 1
				Else
					Exit Do
				End If
			Loop 
			
			iCount = 0
			Do 
				lbl = CType(ReflectionInfo.getControlByName("lblNodeNo_" & iCount, Me), System.Windows.Forms.Label)
				If Not IsNothing(lbl) Then
					lbl.ContextMenu = New System.Windows.Forms.ContextMenu
					lblNodeNo.Add(lbl)
					iCount = iCount + 1
				Else
					Exit Do
				End If
			Loop 
			
			ShowDetailsConfiguration()
			Call SetLanguageText()
			
			SetWinStartPos(Me)
		
	End Sub
	
	Private Sub txtCanOpenConfig_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
		Dim thisText As TextBox = CType(eventSender, TextBox)
		' BeginInvoke delays the select-all until focus handling has finished, so a mouse click
		' does not undo it.
		Me.BeginInvoke(CType(Sub() SelectAllText(thisText), Action))
	End Sub
	
	Private Sub txtCanOpenConfig_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs)
		Dim thisText As TextBox = CType(eventSender, TextBox)
		' Leaving a box is treated like pressing Enter, so a typed value is committed when focus
		' moves.
		Call txtCanOpenConfig_KeyPress(thisText, New System.Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))
	End Sub
	
	Public Sub SetLanguageText()
		Dim i As Integer
		
		SetFormFont(Me, "")
		
		' Labels are set for every entry but the last, so five entries set labels 0 to 3;
		' lblNodeNo must hold at least that many.
		For i = 0 To lCanOpenConfigParam.Count - 2
			If bConfigNORROLIXCan Then
				lblNodeNo(i).Text = sLanguage(1192) & " " & CStr(i)
			Else
				lblNodeNo(i).Text = sLanguage(1192) & " ($NODEID) " & CStr(i)
			End If
		Next
		
		fraConfig.Text = sLanguage(1239)
		lblResetText.Text = sLanguage(1397)
		cmdClose.Text = sLanguage(168)
		
		Me.Text = "CAN " & sLanguage(1192)
		
	End Sub
	
	Private Sub frmSetCanNodeNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		GlobalKeyHandler(e, Me)
	End Sub
	
	Private Sub frmSetCanNodeNumber_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
		If lblResetText.Visible = True Then
			' No is the default button; Yes saves the parameters and then resets the control unit.
			If NORROLIXMsgBox(sLanguage(1358) & sLanguage(404), vbYesNo Or vbQuestion Or vbDefaultButton2, sLanguage(403), -1) = vbYes Then
				SaveParameter(False)
				ResetControlUnit(True, "", "")
			End If
		End If
	End Sub
	
	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		
		' Online, offline, version and parameter-definition changes close the form, while the two
		' query states leave it open.
		Select Case eStatus
			Case Kommunikation.eCommStatus.eChangeToOnline
				Me.Close()
			Case Kommunikation.eCommStatus.eChangeToOffline
				Me.Close()
			Case Kommunikation.eCommStatus.eVersionChange
				Me.Close()
			Case Kommunikation.eCommStatus.eChangeParDef
				Me.Close()
			Case Kommunikation.eCommStatus.eQueryChangeToOnline
				
			Case Kommunikation.eCommStatus.eQueryChangeToOffline
				
		End Select
		
	End Sub

	''' <summary>
	''' Digits only; Enter writes a changed node number of the box to its parameter
	''' (lCanOpenConfigParam, same position as the box) and shows the reset notice, since the unit
	''' takes node numbers only after a restart.
	''' </summary>
	Private Sub txtCanOpenConfig_KeyPress(ByVal eventSender As Object, ByVal eventArgs As KeyPressEventArgs)
		Dim thisText As TextBox = CType(eventSender, TextBox)
		' Only a key that NumericKeyPress accepts goes on to commit.
		If Not NumericKeyPress(thisText, eventArgs, False, False) Then Exit Sub
		CommitNodeNumber(thisText, Nothing)
	End Sub

	''' <summary>
	''' Up/Down step the node number by its parameter's step and write it.
	''' </summary>
	Private Sub txtCanOpenConfig_KeyDown(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs)
		If eventArgs.KeyCode = Keys.Up Or eventArgs.KeyCode = Keys.Down Then
			CommitNodeNumber(CType(eventSender, TextBox), eventArgs)
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub CommitNodeNumber(ByVal thisText As TextBox, ByVal eStep As KeyEventArgs)
		Dim iIndex As Integer = txtCanOpenConfig.IndexOf(thisText)
		' A box outside the list, or one with no matching array entry, changes nothing.
		If iIndex < 0 OrElse lCanOpenConfigParam Is Nothing OrElse iIndex > UBound(lCanOpenConfigParam) Then Exit Sub
		Dim lNumber As Integer = lCanOpenConfigParam(iIndex)
		Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
		If lIndex < 0 Then Exit Sub
		Dim fValue As Double = sParams(lIndex).fValue
		Dim fNew As Double
		' An arrow key steps from the stored value, and text that is not numeric falls back to the
		' stored value, so nothing is written.
		If eStep IsNot Nothing Then
			fNew = ValueStepChange(fValue, lNumber, eStep)
		ElseIf IsNumeric(thisText.Text) Then
			fNew = TextToDouble(thisText.Text)
		Else
			fNew = fValue
		End If
		' Only a real change is written, so with a stored value of 5 and typed text "5" nothing is
		' sent and the notice stays as it was.
		If fNew <> fValue Then
			SetValue(lNumber, fNew, Me.Handle.ToInt32)
			lblResetText.Visible = True
		End If
		' The box is refilled from the stored value, so it shows what was accepted rather than the
		' raw typed text.
		thisText.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
		thisText.SelectAll()
	End Sub

End Class
