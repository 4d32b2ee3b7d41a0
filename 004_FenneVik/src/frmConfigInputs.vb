' Configures the device's inputs: a list view shows one row per input, and selecting a row
' displays that input's settings in the text boxes, the linear/reference radio buttons and the
' picture box. Edits go straight to device parameters, never to a local copy. Text boxes commit
' through ParamBoxKeyPress on Enter or when focus leaves. The radio buttons write the curve
' selection to lLineRefNo. A double-click in the third column toggles the input's activation
' parameter. Load gathers the indexed control arrays first, then loads position, language and
' inputs, and sets bFormIsLoaded last so that radio-button events are ignored until setup is done.
Option Strict Off
Option Explicit On
Imports System.Math
Friend Class frmConfigInputs
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Holds one input's settings. wType chooses the row text in SetInputNamesInList. lTelActNumber
	''' is the parameter number that a double-click writes 1 or 0 to, and only values above zero
	''' take part. Entries 0 to wInputIndex - 1 are the ones in use.
	''' </summary>
	Private Structure InputStruct
		
		Dim wType As eIoType
    Dim wTempLinIndex As Integer
		Dim wNumber As Short
		Dim lTelActNumber As Integer
		
	End Structure
	
	''' <summary>
	''' Holds the curve's points as parallel arrays. IntpolLinearCurve expects X to be ascending and
	''' Y to have at least the same upper bound.
	''' </summary>
	Private Structure LinearCurveValueStruct
    Dim X() As Double
    Dim Y() As Double
	End Structure
	
	Private Const kSpace As Short = 20
	
	Private wInputListIndex As Short
	Private sInputConfig() As InputStruct
	Private wInputIndex As Short
	Private wMaxInCount As Short
	Private bInit As Boolean
	Private bVersionChange As Boolean
	Private sMySystemName As String = ""
	Private bNoChannelConfig As Boolean
	Private lLineRefNo As Integer
  Private lTypeRefNo As Integer
	Private bFixCurve As Boolean
	Private wSensorCurveNo As Integer
	Private lChannelRefNo As Integer
	Private lChannelValueNo As Integer
	Private lChannelFilterNo As Integer
	Private bSensorType_TC As Boolean
	Private fFilterFactor As Double
	Private fFilterFactorLocal As Double
	Private bValueInit() As Boolean = New Boolean(2) {}
	Private sCheckMarkActiv As String = ""
	Private sCheckMarkNoActiv As String = ""
	Private sLinearCurveValue As LinearCurveValueStruct
	Private bLinearCurve As Boolean
	Dim X_min As Double
	Dim Y_min As Double
	Dim X_max As Double
	Dim Y_max As Double
	Private X_Unit As String = ""
	Private Y_Unit As String = ""
	Private wLastLinCurve As Short
	Private bRefNoExist As Boolean
	Private bLinOrRef As Boolean
  Private bAnalogAsTemp As Boolean
  Private bFormIsLoaded As Boolean = False

	''' <summary>
	''' Runs each time the form becomes visible: clears bInit, which Load sets to True, and points
	''' the help provider at the current help file.
	''' </summary>
	Private Sub thisForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Me.Visible Then
			bInit = False
      HelpProvider1.HelpNamespace = sHelpFile
    End If
	End Sub
	
	''' <summary>
	''' Walks the whole control tree recursively and gives every control whose type is exactly
	''' TextBox an empty ContextMenu, so the built-in edit menu no longer appears. Subclasses of
	''' TextBox are not matched, because the check compares the exact runtime type.
	''' </summary>
	Public Sub SetContextMenuControls(ByVal oCtrl As Control)
		
		Dim ctrl As Control
    Dim txtBox As New TextBox()
		For Each ctrl In oCtrl.Controls
			If ctrl.Controls.Count > 0 Then
				SetContextMenuControls(ctrl)
			End If
			If ctrl.GetType Is txtBox.GetType Then
				ctrl.ContextMenu = New ContextMenu
			End If
		Next ctrl
	End Sub
	
	Private Sub frmConfigInputs_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Dim Index As Short

    Try
      Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

      ' Builds the control array from controls named _lblFilterUnit_0, _lblFilterUnit_1 and so on.
      ' It stops at the first name that is missing, so a gap in the numbering drops every label
      ' after the gap.
      Index = 0
      Dim label As Label = Nothing
      Do
        label = CType(ReflectionInfo.GetControlByName("_lblFilterUnit_" & CStr(Index), Me), Label)
        If Not IsNothing(label) Then
          Me.lblFilterUnit.SetIndex(label, Index)
          Index = Index + 1
        Else
          Exit Do
        End If
      Loop

      ' Builds the radio-button array the same way and attaches the CheckedChanged handler here,
      ' which is why optLinOrRef_CheckedChanged has no Handles clause.
      Index = 0
      Dim rbtn As RadioButton = Nothing
      Do
        rbtn = CType(ReflectionInfo.GetControlByName("_optLinOrRef_" & CStr(Index), Me), RadioButton)
        If Not IsNothing(rbtn) Then
          Me.optLinOrRef.SetIndex(rbtn, Index)
          AddHandler rbtn.CheckedChanged, AddressOf optLinOrRef_CheckedChanged
          Index = Index + 1
        Else
          Exit Do
        End If
      Loop

      bInit = True

      Me.Tag = eParamGroups.eInput
      sMySystemName = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName

      wInputListIndex = 0


      IniLoadPos(Me, "InputsConfig")

      fFilterFactor = GetFilterFactor()


      lvwInputs.SmallImageList = ImageList1

      SetLanguageText()

      wInputListIndex = 0

      InitInputs()

      SetContextMenuControls(Me)

      ConnectionStatusChange(Kommunikation.eCommStatus.eParamAccessChange, 0, False)

      Cursor.Current = System.Windows.Forms.Cursors.Default
      bInputsConfigActive = True
      ' Set only after everything above has succeeded. If any step throws, the catch shows the
      ' message and this flag stays False, so the radio buttons write nothing for the life of the
      ' form.
      bFormIsLoaded = True

    Catch ex As Exception
      MsgBox(ex.ToString)
    End Try

  End Sub
	
	''' <summary>
	''' With the Wingdings 2 font, the two characters are shown as symbols in that font. Otherwise
	''' the language texts are used. The double-click handler tests sCheckMarkActiv = "R" to tell
	''' which of these cases is in effect.
	''' </summary>
	Private Sub SetCheckMark()
		If IsFontAvailable("Wingdings 2") Then
			sCheckMarkActiv = "R"
			sCheckMarkNoActiv = Chr(163)
		Else
			sCheckMarkActiv = sLanguage(1137)
			sCheckMarkNoActiv = sLanguage(1138)
		End If
	End Sub
	
	Private Sub frmConfigInputs_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		GlobalKeyHandler(eventArgs, Me)
	End Sub
	
	''' <summary>
	''' Clears the active flag and saves size and position under the same "InputsConfig" key that
	''' Load reads with IniLoadPos.
	''' </summary>
	Private Sub frmConfigInputs_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		bInputsConfigActive = False
		lvwInputs.Refresh()
		'Größe und Position speichern
		IniSavePos(Me, "InputsConfig")
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' A width of -2 makes a ListView column size itself automatically; for the last column this
	''' fills the remaining width of the list.
	''' </summary>
	Public Sub ColumnResize()
		
		With lvwInputs
			.Columns(.Columns.Count - 1).Width = -2
		End With
	End Sub
	
	'sendet die Beschreibung zur ListView
	Private Sub SetInputNamesInList()
		' sText is not reset inside the loop, so an input whose type is not one of the four cases
		' shows the previous row's text. The list must already hold at least wInputIndex items.
		Dim Index As Short
		Dim sText As String
		
		sText = ""
		
		For Index = 0 To wInputIndex - 1
      Select Case sInputConfig(Index).wType
        Case eIoType.eIoAnalogIn
          sText = sLanguage(600)
        Case eIoType.eIoTempIn
          sText = sLanguage(1131)
        Case eIoType.eIoPWMIn
          sText = sLanguage(1130)
        Case eIoType.eIoFreqIn
          sText = sLanguage(1519)
      End Select

			lvwInputs.Items.Item(Index).Text = sText
		Next Index
		
	End Sub
	
	''' <summary>
	''' Each Leave handler sends a simulated Enter key to the box's KeyPress handler, so leaving a
	''' box commits its value exactly as pressing Enter does.
	''' </summary>
	Private Sub txtRefMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefMin.Leave
		txtRefMin_KeyPress(txtRefMin, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub
	
	Private Sub txtRefMax_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefMax.Enter
		txtRefMax.SelectAll()
	End Sub
	
	Private Sub txtRefMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRefMax.Leave
		txtRefMax_KeyPress(txtRefMax, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub
	
	Private Sub txtErrorMin_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtErrorMin.Enter
		txtErrorMin.SelectAll()
	End Sub
	
	Private Sub txtErrorMin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtErrorMin.Leave
		txtErrorMin_KeyPress(txtErrorMin, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub
	
	Private Sub txtErrorMax_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtErrorMax.Leave
		txtErrorMax_KeyPress(txtErrorMax, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub
	
	Private Sub txtFilterConst_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFilterConst.Leave
		txtFilterConst_KeyPress(txtFilterConst, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub
	
	''' <summary>
	''' BeginInvoke defers the select-all until focus handling has finished; otherwise a mouse click
	''' that gives focus would place the caret and cancel the selection.
	''' </summary>
	Private Sub txt_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFilterConst.Enter, txtErrorMin.Enter, txtRefMax.Enter, txtTempType.Enter, txtFilterValue.Enter, txtRefMin.Enter, txtErrorMax.Enter, txtTempLine.Enter
		Dim sTextBox As TextBox = eventSender
    BeginInvoke(New Action(Sub() SelectAllText(sTextBox)))
	End Sub
	
	Private Sub txtFilterValue_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFilterValue.Leave
		txtFilterValue_KeyPress(txtFilterValue, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub
	
	Private Sub txtTempLine_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTempLine.Leave
		txtTempLine_KeyPress(txtTempLine, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub
	
	Private Sub txtTempType_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTempType.Leave
		txtTempType_KeyPress(txtTempType, New System.Windows.Forms.KeyPressEventArgs(Chr(13)))
	End Sub
	
	''' <summary>
	''' Interpolates linearly between neighbouring points and clamps to the end values. Example: X =
	''' {0, 10, 20}, Y = {0, 100, 400}, fValue = 15. The loop steps index down from 2 to 1, where 15
	''' &lt;= 10 is false, so FA = (15 - 10) / (20 - 10) = 0.5 and the result is (400 - 100) * 0.5 +
	''' 100 = 250.
	''' </summary>
	Private Function IntpolLinearCurve(ByVal fValue As Double) As Double
		Dim index As Integer
		Dim FA As Double
		
		index = UBound(sLinearCurveValue.X)
		
		' With a single point, there is nothing to interpolate, and that point's Y is returned for
		' any input.
		If index = 0 Then
			IntpolLinearCurve = sLinearCurveValue.Y(index)
			Exit Function
		End If
		
		If fValue <= sLinearCurveValue.X(0) Then
			FA = 0
			index = 0
		ElseIf fValue >= sLinearCurveValue.X(index) Then 
			FA = 1
			index = index - 1
		Else
			Do 
				index = index - 1
			Loop While fValue <= sLinearCurveValue.X(index)
			FA = (fValue - sLinearCurveValue.X(index)) / (sLinearCurveValue.X(index + 1) - sLinearCurveValue.X(index))
		End If
		
		IntpolLinearCurve = (sLinearCurveValue.Y(index + 1) - sLinearCurveValue.Y(index)) * FA + sLinearCurveValue.Y(index)
	End Function
	
  Private Sub optLinOrRef_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    Dim Index As Short
    If Not bFormIsLoaded Then Exit Sub
    ' CheckedChanged fires for both the button being unchecked and the one being checked; only the
    ' checked one acts, so the parameter is written once per switch.
    If eventSender.Checked Then
      Index = optLinOrRef.GetIndex(eventSender)
      bLinOrRef = IIf(optLinOrRef.Item(0).Checked, True, False)
      If bLinOrRef Then
        'im Linearisierungstyp wird angezeigt, ob eine Kennlinie bereits angelegt ist
        'durch wLinOrRefType (0 = Linear oder 1 = Ref)
        'nur diesen Typ auf 1 setzen
        'im linOrRef als Value wird auch angezeigt, welche KL angelegt ist !
        'holen, welche KL letztes mal angezeigt wurde und immer nur diese ansteuern
        If wLastLinCurve = 0 Then wLastLinCurve = 1
        Kommunikation.SetValue(lLineRefNo, wLastLinCurve, Me.Handle.ToInt32)
      Else
        Kommunikation.SetValue(lLineRefNo, 0, Me.Handle.ToInt32)
      End If
      LinOrRefShow()

      picInput.Refresh()
    End If
  End Sub
	
	Private Sub lvwInputs_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwInputs.MouseDoubleClick
		Dim tmpFontStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
		Dim HitTest As System.Windows.Forms.ListViewHitTestInfo
		Dim Text As String
		
		HitTest = lvwInputs.HitTest(e.Location)
		
		' A double-click outside any row moves focus to the Close button and changes nothing.
		If HitTest Is Nothing OrElse HitTest.Item Is Nothing Then
			cmdClose.Focus()
			Exit Sub
		End If
    ' Only the third column (index 2) toggles, and only for inputs with an activation parameter.
    ' The check state and the parameter value (1 or 0) are switched together.
    If HitTest.Item.SubItems.IndexOf(HitTest.SubItem) = 2 Then
      If sInputConfig(HitTest.Item.Index).lTelActNumber > 0 Then
        If Not lvwInputs.Items(HitTest.Item.Index).Checked Then
          lvwInputs.Items(HitTest.Item.Index).Checked = True
          Text = sCheckMarkActiv
          SetValue(sInputConfig(HitTest.Item.Index).lTelActNumber, 1, Me.Handle.ToInt32)
        Else
          lvwInputs.Items(HitTest.Item.Index).Checked = False
          Text = sCheckMarkNoActiv
          SetValue(sInputConfig(HitTest.Item.Index).lTelActNumber, 0, Me.Handle.ToInt32)
        End If
        ' In the symbol-font case, the cell gets its own Wingdings 2 font, two points larger than
        ' the form font. UseItemStyleForSubItems must be False, or the row style would override
        ' that font.
        If lvwInputs.Items(HitTest.Item.Index).SubItems.Count > 2 Then
          If sCheckMarkActiv = "R" Then
            lvwInputs.Items(HitTest.Item.Index).UseItemStyleForSubItems = False
            tmpFontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
            lvwInputs.Items(HitTest.Item.Index).SubItems(2).Font = New System.Drawing.Font("Wingdings 2", sFont.wSize + 2, tmpFontStyle, System.Drawing.GraphicsUnit.Point, sFont.cCharset)
          End If
          lvwInputs.Items(HitTest.Item.Index).SubItems(2).Text = Text
        Else
          Do While lvwInputs.Items(HitTest.Item.Index).SubItems.Count < 2
            lvwInputs.Items(HitTest.Item.Index).SubItems.Add("")
          Loop
          lvwInputs.Items(HitTest.Item.Index).SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Text))
          If sCheckMarkActiv = "R" Then
            lvwInputs.Items(HitTest.Item.Index).UseItemStyleForSubItems = False
            tmpFontStyle = GetFontStyle(sDesktopFont.bBold, sDesktopFont.bItalic, False, False)
            lvwInputs.Items(HitTest.Item.Index).SubItems(2).Font = New System.Drawing.Font("Wingdings 2", sFont.wSize + 2, tmpFontStyle, System.Drawing.GraphicsUnit.Point, sFont.cCharset)
          End If
        End If
      End If
    End If
  End Sub
	
	Private Sub lvwInputs_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwInputs.ItemSelectionChanged
		' Deselection also raises this event. Only the newly selected row updates wInputListIndex
		' and the displayed configuration.
		If e.IsSelected Then
      wInputListIndex = e.ItemIndex
      ShowInputConfig()
    End If
	End Sub
	
	
	Private Sub lvwInputs_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwInputs.MouseUp
		Try
			Dim item As ListViewItem
			item = lvwInputs.GetItemAt(e.X, e.Y)
			If item Is Nothing Then
				' A click on empty space reselects the remembered row, set back to 0 if out of
				' range, so one input stays selected. With an empty list, Items(0) throws and the
				' catch shows the message.
				If wInputListIndex < 0 Or wInputListIndex > lvwInputs.Items.Count - 1 Then wInputListIndex = 0
          lvwInputs.Items.Item(wInputListIndex).Focused = True
          lvwInputs.Items.Item(wInputListIndex).Selected = True
        End If

		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show(ex.ToString)
		End Try
	End Sub
	
	Private Sub picInput_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picInput.Paint
		Dim grfx As Graphics = e.Graphics
    ' All drawing is done by InitPic on the paint event's Graphics object.
    InitPic(grfx)
	End Sub

#Region "Value entry"
	' The boxes take a number; Enter writes it to the input's filter, type and line parameters, or
	' for the other boxes to the parameter whose number the display keeps in the box's Tag.
	Private Sub txtFilterConst_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFilterConst.KeyPress
		' The filter, type and line parameter numbers are read when the key is pressed, so they
		' belong to whichever input is displayed at that moment.
		ParamBoxKeyPress(txtFilterConst, eventArgs, Me.Handle.ToInt32, lChannelFilterNo)
	End Sub

	Private Sub txtTempType_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTempType.KeyPress
		ParamBoxKeyPress(txtTempType, eventArgs, Me.Handle.ToInt32, lTypeRefNo)
	End Sub

	Private Sub txtTempLine_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtTempLine.KeyPress
		ParamBoxKeyPress(txtTempLine, eventArgs, Me.Handle.ToInt32, lLineRefNo)
	End Sub

	Private Sub txtFilterValue_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFilterValue.KeyPress
		ParamBoxKeyPress(txtFilterValue, eventArgs, Me.Handle.ToInt32)
	End Sub

	Private Sub txtRefMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRefMin.KeyPress
		ParamBoxKeyPress(txtRefMin, eventArgs, Me.Handle.ToInt32)
	End Sub

	Private Sub txtRefMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtRefMax.KeyPress
		ParamBoxKeyPress(txtRefMax, eventArgs, Me.Handle.ToInt32)
	End Sub

	Private Sub txtErrorMin_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtErrorMin.KeyPress
		ParamBoxKeyPress(txtErrorMin, eventArgs, Me.Handle.ToInt32)
	End Sub

	Private Sub txtErrorMax_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtErrorMax.KeyPress
		ParamBoxKeyPress(txtErrorMax, eventArgs, Me.Handle.ToInt32)
	End Sub

	''' <summary>
	''' Opens the input's linear curve (wSensorCurveNo) in the curve window, or hands it to the open
	''' one, as the sensor configuration does.
	''' </summary>
	Private Sub cmdCurve_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCurve.Click
		' The curve number goes into the shared hand-over fields before either branch runs; the
		' branch for an already open window then passes it on to SetNewCurve.
		lGlobalHandOver = wSensorCurveNo
		wGlobalHandOver = 0
		' When the curve window is already open, it is restored if minimized, or otherwise brought
		' to focus, and then switched to this input's curve instead of opening a second one.
		If bEditCurveActive Then
			If frm2DCurve(0).WindowState = FormWindowState.Minimized Then
				frm2DCurve(0).WindowState = FormWindowState.Normal
			Else
				frm2DCurve(0).Focus()
			End If
			frm2DCurve(0).SetNewCurve(lGlobalHandOver)
		Else
			frm2DCurve(0) = New FenneVik.frmCurve()
			frm2DCurve(0).MdiParent = gfrmMain
			frm2DCurve(0).Show()
			' A disabled new window counts as failed to open: it is closed and an exclamation
			' message is shown.
			If Not frm2DCurve(0).Enabled Then
				frm2DCurve(0).Enabled = True   ' Mono closes no disabled form
				frm2DCurve(0).Close()
				NORROLIXMsgBox((sLanguage(1067)), MsgBoxStyle.Exclamation, sLanguage(251), -1)
			End If
		End If
	End Sub
#End Region

End Class
