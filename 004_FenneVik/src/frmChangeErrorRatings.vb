' Lets the user review and renumber error ratings shown in a list, exchanging values through the
' shared array vGlobalHandOver. On load, FillErrorRatings fills the list and SetLanguageText
' labels it; Undo refills the list. Typing in the list or in txtNumber selects the row whose
' number matches. Selecting a row copies its number and name into txtNumber and lblName. After
' confirmation, OK writes each row's number into vGlobalHandOver from slot 1 on, where slot 0
' holds the row count; Cancel sets slot 0 to -1 instead.
Option Strict Off
Option Explicit On
Partial Friend Class frmChangeErrorRatings
	Inherits System.Windows.Forms.Form

	Private bFormIsLoaded As Boolean = False
	Private xItem As System.Windows.Forms.ListViewItem

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' KeyPress and Leave are wired here rather than with Handles, and both end in
		' SelectErrorByNumber.
		AddHandler txtNumber.KeyPress, AddressOf txtNumber_KeyPress
		AddHandler txtNumber.Leave, AddressOf txtNumber_Leave
	End Sub

	Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Me.Visible Then
			HelpProvider1.HelpNamespace = sHelpFile
		End If
	End Sub
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Dim iCount As Short
		' Answering No keeps the form open with the list unchanged.
		If MsgBox(sLanguage(583), MsgBoxStyle.Information + MsgBoxStyle.YesNo, sLanguage(565)) = MsgBoxResult.Yes Then
			' Row i-1 goes to slot i, so with vGlobalHandOver(0) = 3, rows 0 to 2 fill slots 1 to
			' 3. Val turns empty text into 0.
			For iCount = 1 To vGlobalHandOver(0)
				vGlobalHandOver(iCount) = Val(lvwErrorRatings.Items.Item(iCount - 1).Text)
			Next iCount
			Me.Close()
		End If
	End Sub

	Private Sub cmdUndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUndo.Click
		FillErrorRatings()
	End Sub

	Private Sub frmChangeErrorRatings_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		FillErrorRatings()
		cmdUndo.Enabled = False
		' An empty context menu replaces the text box's default edit menu.
		txtNumber.ContextMenu = New System.Windows.Forms.ContextMenu
		SetLanguageText()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		bFormIsLoaded = True
	End Sub

	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' Slot 0 is overwritten with -1 and slots 1 onward are not touched.
		vGlobalHandOver(0) = -1
		Me.Close()
	End Sub

	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		' Any status other than eParamsChanged closes the form without writing results.
		If eStatus <> eCommStatus.eParamsChanged Then
			Me.Close()
		End If
	End Sub

	Public Sub SetLanguageText()
		Dim FS As FontStyle
		Dim iCount As Integer

		SetFormFont(Me, "")

		Me.Text = sLanguage(568)
		cmdOk.Text = sLanguage(51)
		cmdCancel.Text = sLanguage(53)
		cmdUndo.Text = sLanguage(570)
		lblNumber.Text = sLanguage(548)
		lblNameNote.Text = sLanguage(549)

		FS = FontStyle.Regular
		With lvwErrorRatings
			FS = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)
			.Font = New System.Drawing.Font(sFont.sName, sFont.wSize, FS, System.Drawing.GraphicsUnit.Point, sFont.cCharset)
		End With
		lvwErrorRatings.Columns.Item(0).Text = sLanguage(548)
		lvwErrorRatings.Columns.Item(1).Text = sLanguage(549)
		lvwErrorRatings.Columns.Item(0).Width = -2 'Breite an Text anpassen
		lvwErrorRatings.Columns.Item(1).Width = -2 'Breite an Text anpassen

		For iCount = 0 To lvwErrorRatings.Items.Count - 1
			' Rows with no number get the text sLanguage(569) in their name column.
			If lvwErrorRatings.Items.Item(iCount).Text = "" Then
				lvwErrorRatings.Items.Item(iCount).SubItems.Item(1).Text = sLanguage(569)
			End If
		Next iCount
	End Sub
	Private Sub lvwErrorRatings_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles lvwErrorRatings.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

		Select Case KeyAscii
			Case System.Windows.Forms.Keys.Return
				KeyAscii = 0
				txtNumber.Focus()
			' Keys.D0 to Keys.D9 have the same codes as the characters 0 to 9. A digit typed in
			' the list therefore moves focus to the emptied text box and is sent again there by
			' SendKeys, which starts a new number.
			Case System.Windows.Forms.Keys.D0 To System.Windows.Forms.Keys.D9
				txtNumber.Text = ""
				txtNumber.Focus()
				System.Windows.Forms.SendKeys.Send(Chr(KeyAscii))
				KeyAscii = 0
		End Select

		' A zeroed code marks the key as consumed, so the list does not act on it.
		eventArgs.KeyChar = Chr(KeyAscii)
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

	Private Sub txtNumber_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNumber.Enter
		' BeginInvoke delays select-all until after the focus change has finished.
		Me.BeginInvoke(New Action(Sub() SelectAllText(txtNumber)))
	End Sub

	Private Sub txtNumber_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtNumber.KeyDown
		Select Case eventArgs.KeyCode
			Case System.Windows.Forms.Keys.Up
				' Non-numeric text is replaced first, so CInt cannot fail; a value of 0 is passed
				' on as 1.
				If Not IsNumeric(txtNumber.Text) Then txtNumber.Text = "1"
				If CInt(txtNumber.Text) = 0 Then
					NextNumber(1, True)
				Else
					NextNumber(CInt(txtNumber.Text), True)
				End If
				txtNumber.SelectionStart = 0
				txtNumber.SelectionLength = Len(txtNumber.Text)
				' Handled stops the arrow key from moving the caret after the text has been
				' selected again.
				eventArgs.Handled = True
			Case System.Windows.Forms.Keys.Down
				If Not IsNumeric(txtNumber.Text) Then txtNumber.Text = "0"
				NextNumber(CInt(txtNumber.Text), False)
				txtNumber.SelectionStart = 0
				txtNumber.SelectionLength = Len(txtNumber.Text)
				eventArgs.Handled = True
		End Select
	End Sub

	Private Sub frmChangeErrorRatings_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		GlobalKeyHandler(eventArgs, Me)
	End Sub

	Private Sub lvwErrorRatings_ItemSelectionChanged(sender As Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwErrorRatings.ItemSelectionChanged
		' This event fires for deselection as well as selection, so these values reflect the last
		' row whose state changed.
		txtNumber.Text = Trim(e.Item.Text)
		lblName.Text = e.Item.SubItems(1).Text
		xItem = e.Item
	End Sub

	''' <summary>
	''' Digits only; Enter selects the error with the typed number in the list (and shows its name).
	''' </summary>
	Private Sub txtNumber_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
		If NumericKeyPress(txtNumber, eventArgs, False, False) Then SelectErrorByNumber()
	End Sub

	Private Sub txtNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		SelectErrorByNumber()
	End Sub

	Private Sub SelectErrorByNumber()
		' Trimmed texts are compared and the loop stops at the first match; with no match, the
		' selection stays as it was. Selecting a row raises ItemSelectionChanged, which refills
		' txtNumber and lblName.
		For Each oItem As ListViewItem In lvwErrorRatings.Items
			If Trim(oItem.Text) = Trim(txtNumber.Text) Then
				oItem.Selected = True
				oItem.Focused = True
				oItem.EnsureVisible()
				Exit For
			End If
		Next
	End Sub

End Class
