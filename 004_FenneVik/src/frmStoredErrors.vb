Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Friend Class frmStoredErrors
	Inherits System.Windows.Forms.Form

	Private bFormIsLoaded As Boolean = False
	Private bFormStoredErrorsInit As Boolean

	'User-Defined Type für Fehlerliste
	Private Structure ErrListType
		'Error value
		Dim lNumber As Integer
		'Place for Byte-Mask to generate new sNumber
		'before Acknowledge-Write
		Dim lErrorMask As Integer
		'Flag to show if Error is aknowledgeable
		Dim lAcknowledge As Integer
		'First occurence of Error in Hours
		Dim lHourFirst As Integer
		'First occurence of Error in Seconds
		Dim lSecondFirst As Integer
		'Number of error occurences
		Dim lErrorCount As Integer
		'Last time of Error in Hours
		Dim lHourLast As Integer
		'Last time of Error in Seconds
		Dim lSecondLast As Integer
		'Vorkomma/Nachkomma Ziffern
		Dim lNibble As Integer
		'Rating of every number
		Dim lRating() As Integer
		' 1. Rating of every number
		Dim lRatingFirst() As Integer
		'Time between first and last occurrence in hours
		Dim lHourDuration As Integer
		'Time between first and last occurrence in seconds
		Dim lSecondsDuration As Integer
		'Displayed first and last occurence time
		Dim sFirstOccurence As Date
		Dim sLastOccurence As Date
	End Structure

	Private bExtendedErrorMemory As Boolean
	Private wErrorMemoryType As Short
	'array of Rating

	Private lRatingParNo() As Integer
	'array of Rating value size
	Private wRatingValueSize() As Short
	'size of Rating array
	Private wRatingParNoSize As Short
	Private wRatingParNoCount As Short
	Private Const sIniSection As String = "StoredErrors"
	Private bPrintActiv As Boolean

	Private bOperatingValuesRTC As Boolean
	Private bOperatingValuesTheseus As Boolean
	Private bOperatingValues As Boolean
	Private wTimeParNum As Short
	Private fSecondsValue As Double
	Private fHoursValue As Double
	Private fDateValue As Double
	Private bErrorACKActiv As Boolean
	Private wErrAckSelect As SelectType
	Private Enum SelectType
		eUnselected
		eSelected
		eAll
	End Enum
	Private sMySystemName As String = ""
	Private bVersionChange As Boolean
	Private sCheckMark As String = ""
	'array of Error
	Private sAllErrors() As ErrListType
	Private bErrorMemoryStatus As Boolean
	''' <summary>
	''' The refresh runs before bFormIsLoaded is set, so radio button events raised while the form
	''' is being set up do not rebuild the grid.
	''' </summary>
	Private Sub frmStoredErrors_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        cmdActualize.PerformClick()
        'Enable main timer
        tmrMain.Enabled = True
		bFormIsLoaded = True
	End Sub

	Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		If Me.Visible Then
			HelpProvider1.HelpNamespace = sHelpFile
		End If
	End Sub

	Private Sub frmStoredErrors_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim wLoop As Short
		Dim AckSelect As System.Windows.Forms.RadioButton

		Try
			'Activate Stored Errors
			bStoredErrorsActive = True
			'Register visible form for program restart
			Me.Tag = eFormIDs.eFormStoredErrors
			'Create form dynamic controls
			sMySystemName = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName

			' wLoop starts at 0. Each _optAckSelect_N found gets index N, which must match the
			' SelectType order: 0 unselected, 1 selected, 2 all. The loop stops at the first
			' missing number.
			Do
				'Update Control for given Index
				AckSelect = DirectCast(GetControlByName("_optAckSelect_" & wLoop, Me), System.Windows.Forms.RadioButton)
				'Check index is given
				If Not IsNothing(AckSelect) Then
					optAckSelect.SetIndex(AckSelect, wLoop)
					AddHandler AckSelect.CheckedChanged, AddressOf optAckSelect_CheckedChanged
				Else
					Exit Do
				End If
				wLoop = wLoop + 1
			Loop

			LoadIni()

			InitList()

			InitErrorMemory()
			SetLanguageText()
		Catch ex As Exception
			MsgBox(ex.ToString)
		End Try


	End Sub
	Private Sub InitList()
		Try
			With flxStoreErrors
				.BeginUpdate()
				' One fixed header row. Every row loop in this form starts at 1 because of it.
				.Cols.Fixed = 0
				.Rows.Fixed = 1
				.Rows.Count = 1
				.Cols.Count = 3
				.AllowEditing = False
				.SelectionMode = SelectionModeEnum.Row
				.AllowResizing = AllowResizingEnum.Columns
				.HighLight = HighLightEnum.Never
				.FocusRect = FocusRectEnum.None
				.Styles.EmptyArea.BackColor = .BackColor
				.ExtendLastCol = True

				.AllowMerging = AllowMergingEnum.Spill
				.AllowDragging = AllowDraggingEnum.None
				.ScrollBars = System.Windows.Forms.ScrollBars.Both
				.AutoSearch = AutoSearchEnum.None

				.HighLight = HighLightEnum.Never
				.DragMode = DragModeEnum.Manual
				.DropMode = DropModeEnum.None
				.ShowSortPosition = ShowSortPositionEnum.Always
				.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
				.Styles.Fixed.Trimming = StringTrimming.EllipsisCharacter
				.Styles.EmptyArea.Border.Style = BorderStyleEnum.None
				.Styles.Normal.Border.Style = BorderStyleEnum.None
				.Styles.Normal.Trimming = StringTrimming.EllipsisCharacter
				.Styles.Normal.ImageAlign = ImageAlignEnum.CenterCenter
				.UseCompatibleTextRendering = False

				.ForeColor = System.Drawing.SystemColors.WindowText

				.EndUpdate()
				.Refresh()
			End With
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' The form is hidden only when no waiting window is active. Position and settings are saved
	''' before bStoredErrorsActive is cleared.
	''' </summary>
	Private Sub frmStoredErrors_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		'Only in normal process - not waiting for answer
		If Not bFormWaitingActive Then
			Me.Visible = False
		End If
        Files.IniSavePos(Me, sIniSection)
		SaveIni()
		'Deactivate Stored Errors
		bStoredErrorsActive = False
	End Sub


	Private Sub cmdActualize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdActualize.Click
		SetStoredErrors()
	End Sub

	Private Sub cmdChangeRatings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChangeRatings.Click
		Dim i As Short
		Dim newRating As frmChangeErrorRatings
		Dim sCommand As String = ""
		Dim sMessage As String = ""
		Dim wMinNum As Short
		Dim wMaxNum As Short

		SaveIni()

		' Element 0 carries the count of rating values. After the dialog closes, -1 in element 0
		' means nothing is written.
		ReDim vGlobalHandOver(Math.Max(wRatingParNoSize, wRatingParNoCount))
		'Set number of rating values to handle
		vGlobalHandOver(0) = wRatingParNoSize
		'Number of Matrix Elements
		For i = 1 To wRatingParNoCount
			'Don't change more than existing in Matrix
			If i <= wRatingParNoSize Then
				'Handover of MUT Controller rating parameters values to Change Error Rating from
				vGlobalHandOver(i) = lRatingParNo(i)
			Else
				'Handover of MUT Controller rating parameters values to Change Error Rating from
				vGlobalHandOver(i) = 0
			End If
		Next i

		'Creating form for changing ratings
		newRating = New frmChangeErrorRatings
		'Query form for params rating change
		ShowModalWindow(newRating)

		'New OK click
		If vGlobalHandOver(0) <> -1 Then
			Me.Refresh()

			sCommand = ""
			If sGovernor.bControlHasLongParamNumbers Then
				'   Write NewValue into nec. Datastream for MUT Controller
				wMinNum = vGlobalHandOver(0)
				' Zero values are skipped, so the nonzero values are packed at the front and zeros
				' are added at the end up to the count. Example: a count of 5 with 3 nonzero
				' values gives wMinNum = 12 / 4 + 1 = 4, so two zero longs are appended.
				For i = 1 To wMinNum
					If vGlobalHandOver(i) Then sCommand = sCommand & WriteLong(CInt(vGlobalHandOver(i)))
				Next i
				'   adjust Rating Bytes to count of Rating Values given
				wMinNum = CShort(LenB(sCommand) / 4 + 1)
				wMaxNum = vGlobalHandOver(0)
				For i = wMinNum To wMaxNum
					sCommand = sCommand & WriteLong(0)
				Next i
			Else
				'   Write NewValue into nec. Datastream for MUT Controller
				wMinNum = vGlobalHandOver(0)
				For i = 1 To wMinNum
					If vGlobalHandOver(i) Then sCommand = sCommand & WriteWord(CInt(vGlobalHandOver(i)))
				Next i
				'   adjust Rating Bytes to count of Rating Values given
				wMinNum = CShort(LenB(sCommand) / 2 + 1)
				wMaxNum = vGlobalHandOver(0)
				For i = wMinNum To wMaxNum
					'Writing Zero (0) here is not ok, but shall be no problem
					'Otherwise Zero could be replaced by lRatingParNo(i) but
					'this is not so save
					sCommand = sCommand & WriteWord(0)
				Next i
			End If

			'Shows waiting window - connect timeout change
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			'Write Command
			Select Case CommSetErrorMemoryEnvironment(sCommand)
				' On success the ratings change the memory layout, so the grid is rebuilt and
				' refilled. SetStoredErrors must come after InitErrorMemory.
				Case 0
					sMessage = sLanguage(eLang.eParamsSaveDone)
					NORROLIXMsgBox(sMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(eLang.eChangeRatingsTitle), -1)
					'Save Column Width before new InitErrorMemory
					SaveColumnWidth()
                    InitErrorMemory()
                    'Reload global texts
                    SetLanguageText()
                    'Refresh open diagrams
                    RefreshOpenForms()
                    SetStoredErrors()
                Case Else
					sMessage = sLanguage(eLang.eParamsErrorWriteAll)
					NORROLIXMsgBox(sMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, sLanguage(eLang.eChangeRatingsTitle), -1)
			End Select
			'Hides waiting window
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		End If
	End Sub

	Private Sub cmdClearErrors_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearErrors.Click
		'Clear Set/Acknowhedge Error Memory
		If bOnline Then
			EraseError()
		End If
		SetStoredErrors()
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub

	Private Sub cmdErrorACK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdErrorACK.Click
		Dim wLoop As Short


		' Row 0 is the fixed header. Only selected rows that are not yet checked are sent. The
		' entry in sAllErrors is marked acknowledged only when the command returns 0, so a failed
		' write leaves it unacknowledged.
		For wLoop = 1 To flxStoreErrors.Rows.Count - 1
			If flxStoreErrors.Rows(wLoop).Selected Then
				If Not flxStoreErrors.GetCellCheck(wLoop, flxStoreErrors.Cols("ErrorACK").Index) = CheckEnum.Checked Then
					'Acknowledge error memory entry
					'If error on digital output then write the faulty bit parameter
					If CommSendAcknowledgeError(Val(flxStoreErrors.GetData(wLoop, "Number")), Val(flxStoreErrors.GetData(wLoop, "Description"))) = 0 Then
						'Delete error from error memory
						sAllErrors(flxStoreErrors.GetUserData(wLoop, "ErrorACK")).lAcknowledge = 1
					End If
				End If
			End If
		Next wLoop

		'Delete all rows from error memory grid
		flxStoreErrors.Rows.Count = 1

		'Update error memory grid
		For wLoop = 1 To sAllErrors.GetUpperBound(0)
			' Rows.Count = 1 keeps only the header, and the grid is rebuilt from sAllErrors
			' starting at index 1. Entry 0 is never shown.
			SetErrInList(wLoop)
		Next wLoop

	End Sub

	Private Sub frmStoredErrors_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		GlobalKeyHandler(eventArgs, Me)

	End Sub

	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		Dim sTemp As String = ""
		Select Case eStatus
			Case eCommStatus.eChangeToOnline
				'Get current Stored Errors
				cmdActualize.Enabled = True
				cmdChangeRatings.Enabled = True
				SaveColumnWidth()
                InitErrorMemory()
                'Reload global texts
                SetLanguageText()
				SetStoredErrors()

			Case eCommStatus.eChangeToOffline
				'Disable actual values
				cmdClearErrors.Enabled = False
				cmdActualize.Enabled = False
				cmdChangeRatings.Enabled = False
				cmdErrorACK.Enabled = False

			Case eCommStatus.eVersionChange
				'Version change will reload all data (parameters, errors)
				If Not sProperties.bBootloader Then
					bVersionChange = False
					'Is Form update necessary
					sTemp = sProperties.sSystemName & "_" & sVersion.lHardwareTyp & "_" & sProperties.sSoftwareVersionName

					' The grid is rebuilt only when the system name, hardware type or software
					' version differs from the one it was built for.
					If Not sMySystemName = sTemp Then
						sMySystemName = sTemp
                        SaveColumnWidth()
                        InitErrorMemory()
						'Reload global texts
						SetLanguageText()
						SetStoredErrors()
					End If
				Else
					Me.Close()
				End If
			Case eCommStatus.eBitParamsShowChange
				SetStoredErrors()

			Case eCommStatus.eQueryChangeToOnline
				'Nothing to do -> for checking parameters after quiery only

			Case eCommStatus.eQueryChangeToOffline
				'Nothing to do -> for checking parameters after quiery only

		End Select
	End Sub

	Private Sub LoadIni()
        'Load Position
        Files.IniLoadPos(Me, sIniSection)
		'Load ACK Select
        wErrAckSelect = GetRegistry(sIniSection, "ErrAckSelect", 0)
    End Sub


	Private Sub LoadColumnWidth()
		Dim wLoop As Short
		Dim lTemp As Integer = 0
		With flxStoreErrors
			' The last column is skipped and forced to width 5, because ExtendLastCol stretches it
			' anyway. A stored width below 18 is raised to 18, and a missing width defaults to
			' 100.
			For wLoop = 0 To .Cols.Count - 2
				If Not .Cols(wLoop).Name = "" Then
                    lTemp = GetRegistry("StoredErrorsNet", .Cols(wLoop).Name, 100)
					If lTemp < 18 Then
						lTemp = 18
					End If
					.Cols(wLoop).Width = lTemp
				End If
			Next wLoop
			.Cols(.Cols.Count - 1).Width = 5
		End With
	End Sub
	Private Sub SaveColumnWidth()
		Dim wLoop As Short
		Dim lTemp As Object
		With flxStoreErrors
			' This mirrors LoadColumnWidth: unnamed columns and the last column are not stored.
			For wLoop = 0 To .Cols.Count - 2
				If Not .Cols(wLoop).Name = "" Then
					lTemp = .Cols(wLoop).Width
                    SetRegistry("StoredErrorsNet", .Cols(wLoop).Name, lTemp)
                    .Cols(wLoop).Width = lTemp
                End If
			Next wLoop
		End With
	End Sub

	Private Sub SaveIni()
		SaveColumnWidth()
        SetRegistry(sIniSection, "ErrAckSelect", CInt(wErrAckSelect))
    End Sub

	''' <summary>
	''' Row heights are recomputed after a column width changes.
	''' </summary>
	Private Sub flxStoreErrors_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxStoreErrors.AfterResizeColumn
		flxStoreErrors.AutoSizeRows()
	End Sub

	Private Sub optAckSelect_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim wLoop As Short
        Dim Index As Short = optAckSelect.GetIndex(eventSender)

        If bFormIsLoaded Then
            If eventSender.Checked Then
                'Set ack selected value
                If Not (wErrAckSelect = Index) Then
                    wErrAckSelect = CType(Index, SelectType)
                    'Delete all rows from error memory grid
                    flxStoreErrors.Rows.Count = 1
                    'Update error memory grid
                    For wLoop = 1 To sAllErrors.GetUpperBound(0)
                        SetErrInList(wLoop)
                    Next wLoop
                End If
            End If
        End If
    End Sub
	Private Function GetErrorMemory() As Short
		' A waiting window is already running, so the read happens directly and only its texts are
		' updated. Otherwise the waiting window performs the read and returns the result through
		' sWaiting.wReturnValue.
		If bFormWaitingActive Then
			sWaiting.sMessage = sLanguage(eLang.eCommReadingData)
			sWaiting.sTitle = sLanguage(eLang.eCommConnection)
			'Read Error-memory parameter
			GetErrorMemory = CommGetErrorMemory()
		Else
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			ShowWaitingWindow(eWaitingRoutine.eGetErrorMemory, sLanguage(eLang.eCommConnection), sLanguage(eLang.eCommReadingData), eWaitingType.eMsgOnly, Nothing)
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			GetErrorMemory = sWaiting.wReturnValue
		End If
	End Function
	Private Sub WriteStoredErrorDescription(ByVal wRow As Integer, ByVal lErrorNum As Integer, ByVal lHexValue As Integer)
		Dim i As Short
		Dim sTempDescription As String = ""

		Dim Value As Short
		Dim sIndexMsg As String = ""
		Dim sDescription As String = ""
		Dim wTempIndex As Short

		'One Error -> One Description
        sIndexMsg = ""
        Value = 1
        ' Only the lowest set bit among bits 0 to 13 is described. Example: lHexValue 12 has bits
        ' 2 and 3 set and gives "[2]  ". If no bit is set, the index stays 0 and no prefix is
        ' written.
        For i = 0 To 13
            If (Value And lHexValue) Then
                wTempIndex = i
                ' The prefix is cut or padded to 5 characters, so "[13]  " becomes "[13] ".
                sIndexMsg = LeftString("[" & CStr(wTempIndex) & "]  ", 5)
                Exit For
            End If
            Value = Value * 2
        Next i

        sDescription = Params.GetErrorBitDescription(lErrorNum, wTempIndex, True)

		'Fill error description
        flxStoreErrors.SetData(wRow, "Description", sIndexMsg & sDescription)


    End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		bPrintActiv = True
		' Printing is skipped while the wait cursor shows that a device operation is running.
		If Not System.Windows.Forms.Cursor.Current.Equals(System.Windows.Forms.Cursors.WaitCursor) Then
			PrintParams()
		End If
	End Sub

	Private Sub PrintParams()
        Dim doc As C1.C1Preview.C1PrintDocument = New C1.C1Preview.C1PrintDocument

        Dim newPrint As frmPrint

        ' Connect
        CommChangeTimeOut(False)

        'New printdocument class
        RenderReport(New System.Drawing.Printing.PrinterSettings, doc)

        ' Reconnect
        CommChangeTimeOut(True)
        newPrint = New frmPrint(doc, 0, 2)

        'Query Print Form
        ShowModalWindow(newPrint)

    End Sub

    ' Concatenates the left and right aligned text
    ' t1 and t2 with blanks to fit wLenString width
    ' This is used by RenderReport to create a single big string
    Private Function MakeColumn(ByRef t1 As String, ByRef t2 As String, ByRef wLenString As Short) As String
		Dim wSpaces As Short

		' t1 and t2 together must not exceed wLenString, or Space gets a negative count. Example:
		' a width of 20 with "Error" and "12" gives 13 spaces.
		wSpaces = wLenString - t1.Length - t2.Length
		MakeColumn = t1 & Space(wSpaces) & t2
	End Function

	Private Sub flxStoreErrors_BeforeSort(sender As Object, e As C1.Win.C1FlexGrid.SortColEventArgs) Handles flxStoreErrors.BeforeSort
		' Both date columns use DateTimeRowsComparer. Setting e.Handled stops the grid from
		' sorting the rows a second time.
		If flxStoreErrors.Cols(e.Col).Name = "FirstOccurence" Or flxStoreErrors.Cols(e.Col).Name = "LastOccurence" Then
			flxStoreErrors.Sort(New DateTimeRowsComparer(flxStoreErrors, e.Order, e.Col))
			e.Handled = True
		End If
	End Sub

	''' <summary>
	''' Saves the error memory list as a tab-separated text file, captions first.
	''' </summary>
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Using dlgSave As New System.Windows.Forms.SaveFileDialog
			dlgSave.Filter = "Textfiles (*.txt)|*.txt"
			dlgSave.DefaultExt = "txt"
			dlgSave.Title = Me.Text
			If dlgSave.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
			Dim sLines As New List(Of String)
			With flxStoreErrors
				For lRow As Integer = 0 To .Rows.Count - 1
					Dim sCells As New List(Of String)
					For lCol As Integer = 0 To .Cols.Count - 1
						If .Cols(lCol).Visible Then sCells.Add(If(lRow = 0 And .Cols(lCol).Caption <> "", .Cols(lCol).Caption, CStr(.Item(lRow, lCol))))
					Next
					sLines.Add(String.Join(vbTab, sCells))
				Next
			End With
			System.IO.File.WriteAllLines(dlgSave.FileName, sLines)
		End Using
	End Sub

	''' <summary>
	''' Keeps the buttons that act on listed errors in step with the list: clearing needs errors
	''' online, acknowledging also a selected error row.
	''' </summary>
	Private Sub tmrMain_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrMain.Tick
		Dim bErrors As Boolean = bOnline And flxStoreErrors.Rows.Count > flxStoreErrors.Rows.Fixed
		If cmdClearErrors.Enabled <> bErrors Then cmdClearErrors.Enabled = bErrors
		Dim bAck As Boolean = bErrors And flxStoreErrors.Row >= flxStoreErrors.Rows.Fixed
		If cmdErrorACK.Enabled <> bAck Then cmdErrorACK.Enabled = bAck
	End Sub

End Class
