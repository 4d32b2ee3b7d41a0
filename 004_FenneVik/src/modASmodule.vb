' Shared helpers for a WinForms application: one public variable per form for shared instances,
' colour and cursor helpers, replacements for classic string and text-measuring functions, and
' reflection-based property copying and stream-position lookup. It also holds a serialization deep
' copy, number formatting driven by a control's Tag, keypress filtering for numeric text boxes,
' and HostedControl, which keeps a control laid over one C1FlexGrid cell. The helpers are
' independent of each other. The only state they share is the form variables and the bFlxGrdOut
' flag that SelectAllText reads and resets. HostedControl moves its control only when
' UpdatePosition is called, so callers must call it again whenever the grid scrolls, resizes or
' reorders.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input


Module AS_module

#Region "System specific"

''' <summary>
''' Each variable holds the shared instance of one form so any code can reach it, and stays Nothing
''' until some code assigns it.
''' </summary>
Public gfrmMain As frmMain

Public gfrmVersions As frmVersions
Public gfrmParametrizing As frmParametrizing

Public gfrmGraphOptions As frmGraphOptions
Public gfrmGraphT As frmGraphT
Public gfrmDBViewer As frmDBViewer

Public gfrmGraphX As frmGraphX
Public gfrmOverview As frmOverview
Public gfrmConfigDigOutputs As frmConfigDigOutputs
Public gfrmSensorConfig As frmSensorConfig
Public gfrmConfigSwitchFunctions As frmConfigSwitchFunctions
Public gfrmConfigInputs As frmConfigInputs
Public gfrmCommDebug As frmCommDebug
Public gfrmEngineConfig As frmEngineConfig
Public gfrmConfigHZMCAN As frmConfigHZMCAN
Public gfrmConfigCANopen As frmConfigCANopen

Public gfrmMVCurrent As frmMVCurrent
Public gfrmIgnitionCoils As frmIgnitionCoils
Public gfrmRecorder As frmRecorder
Public gfrmParamLoad As frmParamLoad
Public gfrmCompareParams As frmCompareParams
Public gfrmStoredErrors As frmStoredErrors
Public gfrmCurrentErrors As frmCurrentErrors

Public gfrmCylinderClass As frmCylinderClass
Public gfrmConfigBitCollection As frmConfigBitCollection
Public gfrmMVC As frmMVC

Public gfrmTheseus As frmTheseus

Public gfrmMVC01_3G_Config As frmMVC01_3G_Config

Public gfrmXIOSConfig As frmXIOSConfig
Public gfrmConfigCommonOutputs As frmConfigCommonOutputs
Public gfrmClickTest As frmClickTest
Public gfrmCrankSpeed As frmCrankSpeed
Public gfrmEcuTest As frmEcuTest
Public gfrmFindReplace As frmFindReplace
Public gfrmVCPNew As frmVCPNew
Public gfrmDataLogger As frmDataLogger
Public gfrmAdjustEngineOpTime As frmAdjustEngineOpTime
Public gfrmListFilter As frmListFilter

Public gfrmAutoKnockAdjust As frmAutoKnockAdjust
Public gfrmAutoKnockAdjustResult As frmAutoKnockAdjustResult

Public gfrmDC10_4Q_Config As frmDC10_4Q_Config
Public gfrmSessionInfo As frmSessionInfo
Public gfrmSensorMonitoring As frmSensorMonitoring
Public gfrmWarning As frmWarning
Public gfrmOmdSensorMemory As frmOmdSensorMemory
Public gfrmStG_EC_Config As frmStG_EC_Config
Public gfrmeBike_Config As frmeBike_Config
Public gfrmPickupOscilloscope As frmPickupOscilloscope
Public gfrmTimeOffset As frmTimeOffset
Public gfrmGMCU_II_Config As frmGMCU_II_Config
Public gfrmHPCV_Config As frmHPCV_Config
Public gfrmPLCEditor As frmPLC_Editor
Public gfrmParamDescription As frmParamDescription
Public gfrmFindReplaceDescription As frmFindReplaceDescription
Public gfrmDC11_II_Config As frmDC11_II_Config

''' <summary>
''' Weights the channels 0.299/0.587/0.114 in integer arithmetic to get a luminance of 0 to 255.
''' Pure red gives 76245\1000 = 76 and so white text; yellow gives 225930\1000 = 225 and so black
''' text.
''' </summary>
Public Function GetContrastColor(ByRef lColor As Color) As Color
	' Counting the perceptive luminance - human eye favors green color...
	Dim Luminance As Integer = (lColor.R * 299 + lColor.G * 587 + lColor.B * 114) \ 1000

	If Luminance >= 128 Then
		Return Color.Black
	Else
		Return Color.White
	End If
End Function

''' <summary>
''' ColorTranslator.FromOle reads the integer as an OLE colour, with red in the lowest byte.
''' </summary>
Public Function ColorFromOle(ByVal iColor As Integer) As Color
	Return ColorTranslator.FromOle(iColor)
End Function

''' <summary>
''' Returns True only when the wait cursor is now shown. If Cursor.Current is Nothing, the default
''' cursor is set even when bWeit is True. After an exception, a message box is shown and the
''' function falls through to its default return of False.
''' </summary>
Public Function SandUhr(ByVal bWeit As Boolean) As Boolean

	Try
		If Cursor.Current IsNot Nothing Then
			If bWeit Then
				' Skips the assignment when the wait cursor is already active, so repeated calls
				' do not reset it.
				If Cursor.Current.Equals(Cursors.WaitCursor) = False Then
					Cursor.Current = Cursors.WaitCursor
				End If
				Return True
			Else
				Cursor.Current = Cursors.Default
				Return False
			End If
		Else
			Cursor.Current = Cursors.Default
			Return False
		End If

	Catch ex As Exception
		MsgBox(ex.ToString)
	End Try
End Function

#End Region

#Region "Compatibilty cuntions with VB6"

Public Function AscB(ByVal str As String) As Byte
	' simulate vb6-function AscB
	Dim oAscii As New System.Text.ASCIIEncoding
	' ASCII encoding turns any non-ASCII character into '?', so such a first character returns 63.
	' An empty string yields no bytes, and bytes(0) then throws.
	Dim bytes As Byte() = oAscii.GetBytes(str)
	Return bytes(0)
End Function

''' <summary>
''' iStart is zero-based, and iLen 0 means up to the end. A longer iLen is clamped:
''' MidString("ABCDEF", 2, 10) clamps iLen to 4 and returns "CDEF". An iStart past the end makes
''' Substring throw.
''' </summary>
Public Function MidString(ByVal sText As String, ByVal iStart As Integer, Optional ByVal iLen As Integer = 0) As String
	' im .net müssen wir 0 und eins mehr als .net-midstring
	' Not really perfect...
	If iLen = 0 Then
		iLen = sText.Length - iStart
	Else
		If iLen > sText.Length - iStart Then iLen = sText.Length - iStart
	End If

	Return sText.Substring(iStart, iLen)
End Function

''' <summary>
''' Clamps iLen to the text length, so LeftString("AB", 5) returns "AB". Nothing returns an empty
''' string instead of throwing.
''' </summary>
Public Function LeftString(ByVal sText As String, ByVal iLen As Integer) As String
	If sText Is Nothing = False Then
		If iLen > sText.Length Then
			iLen = sText.Length
		End If
		' in C# das vorletzte Element, bei LEFT immer 0 ...
		Return sText.Substring(0, iLen)
	Else
		Return ""
	End If
End Function
Public Function RightString(ByVal sText As String, ByVal iLen As Integer) As String
	If sText Is Nothing = False Then
		If iLen > sText.Length Then
			iLen = sText.Length
		End If

		' The start index is Length minus iLen: RightString("ABCDE", 2) starts at 3 and returns
		' "DE".
		Return sText.Substring(sText.Length - iLen)
	Else
		Return ""
	End If
End Function

''' <summary>
''' Latin-1 is a single-byte code page with one byte for every character, so the count always equals
''' the string's length.
''' </summary>
Public Function LenB(ByVal value As String) As Integer
	'(28591) corresponds to the 'ISO 8859-1 Latin 1' codepage in WindowsXP
	Return System.Text.Encoding.GetEncoding(28591).GetByteCount(value)
End Function

Public Function ChrB(ByVal CharCode As Byte) As String
	' ChrW uses the byte as a code point from 0 to 255, and these code points coincide with the
	' Latin-1 characters.
	Return ChrW(CharCode) ' liefert ein Ansi-Zeichen
End Function

Public Function TextHeight(ByVal str As String, ByVal G As Graphics, ByVal oFont As Font) As Integer
	' MeasureString returns a float size, and CInt rounds it to the nearest pixel.
	Return CInt(G.MeasureString(str, oFont).Height)
End Function

Public Function TextWidth(ByVal str As String, ByVal G As Graphics, ByVal oFont As Font) As Integer
	Return CInt(G.MeasureString(str, oFont).Width)
End Function

Public Function TextWidth(ByVal str As String, ByVal oForm As Form) As Integer
	' The Graphics object comes from the form and is disposed by Using once the width is measured.
	Using G As Graphics = oForm.CreateGraphics
		Return CInt(G.MeasureString(str, oForm.Font).Width)
	End Using
End Function

Public Function TextWidth(ByVal str As String, ByRef oObj As Object) As Integer
	Dim boundingSize As Size
	' The Font property is read through late binding, so oObj must expose a Font at runtime.
	' TextRenderer measures with GDI, so its result can differ from the MeasureString overloads.
	boundingSize = TextRenderer.MeasureText(str, oObj.font)
	Return boundingSize.Width
End Function


Public Function TextHeight(ByVal str As String, ByVal oForm As Form) As Integer
	Using G As Graphics = oForm.CreateGraphics
		Return CInt(G.MeasureString(str, oForm.Font).Height)
	End Using
End Function

''' <summary>
''' Measures with the form's font, not the picture box's font; only the Graphics object comes from
''' the picture box.
''' </summary>
Public Function TextHeight(ByVal str As String, ByVal oPic As PictureBox, ByVal oForm As Form) As Integer
	Dim G As Graphics
	G = oPic.CreateGraphics
	Return CInt(G.MeasureString(str, oForm.Font).Height)
End Function

''' <summary>
''' Starts from the combo's own width and widens to its widest item text, so the drop-down is never
''' narrower than the control. Five pixels of padding are added. Width 100 with a widest item of
''' 137.6 gives 138 + 5 = 143.
''' </summary>
Public Function ComboWidth(ByVal oCombo As ComboBox, ByVal oForm As Form) As Integer
	Dim G As Graphics
	Dim tmpSize As New SizeF
	Dim i As Integer
	Dim w As Integer
	Dim tw As Integer

	G = oForm.CreateGraphics

	tw = oCombo.Width
	Try
		For i = 0 To oCombo.Items.Count - 1
			tmpSize = G.MeasureString(oCombo.Items(i).ToString, oCombo.Font)
			If tw = 0 Then
				tw = CInt(tmpSize.Width)
			Else
				tw = CInt(Math.Max(tw, tmpSize.Width))
			End If
		Next i

	Catch ex As Exception

	Finally
		' Runs in Finally, so an error while measuring still sets DropDownWidth from the widest
		' item found before the error.
		G.Dispose()
		w = tw + 5
		oCombo.DropDownWidth = w
	End Try

	Return w
End Function

''' <summary>
''' Same computation as the ComboBox overload, applied to a C1ComboBox.
''' </summary>
Public Function ComboWidth(ByVal oCombo As C1.Win.C1Input.C1ComboBox, ByVal oForm As Form) As Integer
	Dim G As Graphics
	Dim tmpSize As New SizeF
	Dim i As Integer
	Dim w As Integer
	Dim tw As Integer

	G = oForm.CreateGraphics

	tw = oCombo.Width
	Try
		For i = 0 To oCombo.Items.Count - 1
			tmpSize = G.MeasureString(oCombo.Items(i).ToString, oCombo.Font)
			If tw = 0 Then
				tw = CInt(tmpSize.Width)
			Else
				tw = CInt(Math.Max(tw, tmpSize.Width))
			End If
		Next i

	Catch ex As Exception

	Finally
		G.Dispose()
		w = tw + 5
		oCombo.DropDownWidth = w
	End Try

	Return w
End Function

Public Function GetFontStyle(ByVal bBold As Boolean,
ByVal bItalic As Boolean, Optional ByVal bUnderline As Boolean = False,
Optional ByVal bStrikeout As Boolean = False) As FontStyle

	Dim eFontStyle As FontStyle


	' Starts from Regular, which is zero, and ORs in each requested flag; bold plus underline
	' gives Bold Or Underline.
	eFontStyle = FontStyle.Regular

	If bBold = True Then
		eFontStyle = eFontStyle Or FontStyle.Bold
	End If
	If bItalic = True Then
		eFontStyle = eFontStyle Or FontStyle.Italic
	End If
	If bUnderline = True Then
		eFontStyle = eFontStyle Or FontStyle.Underline
	End If
	If bStrikeout = True Then
		eFontStyle = eFontStyle Or FontStyle.Strikeout
	End If

	Return eFontStyle
End Function

Public Sub CopyProperties(ByVal oSource As Object, ByRef oTarget As Object, Optional ByVal sPropertyNames As String() = Nothing)
	' --- Beide Objekte müssen die gleichen Property-Namen und den gleichen Typ aufweisen ---
	' --- DieProperty-Werte werden kopiert und die Form in sich angepasst ---
	If sPropertyNames IsNot Nothing Then
		' With a name list, each named property is copied whatever its type. A name missing on
		' either object leaves its PropertyInfo as Nothing, and the copy then throws.
		Dim i As Short
		For i = 0 To CShort(sPropertyNames.GetUpperBound(0))
			Dim oSourcePI As PropertyInfo = oSource.GetType.GetProperty(sPropertyNames(i))
			Dim oTargetPI As PropertyInfo = oTarget.GetType.GetProperty(sPropertyNames(i))
			oTargetPI.SetValue(oTarget, oSourcePI.GetValue(oSource, Nothing), Nothing)
		Next i
	Else
		' Get the Properties of the Source Type.
		Dim MyPropertyInfo As PropertyInfo() = oSource.GetType.GetProperties(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.GetProperty)

		For Each oPI As PropertyInfo In MyPropertyInfo
			Dim oTargetPI As PropertyInfo = oTarget.GetType.GetProperty(oPI.Name, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.SetField)
			If (oTargetPI Is Nothing = False) Then
				If oTargetPI.PropertyType Is oPI.PropertyType = True And oPI.PropertyType.IsValueType = True Then
					' Without a name list, only public instance properties of identical value
					' types are copied, and reference-type properties are skipped. Any property
					' whose SetValue fails, for example one with no setter, is passed over
					' silently.
					On Error Resume Next
					oTargetPI.SetValue(oTarget, oPI.GetValue(oSource, Nothing), Nothing)
					On Error GoTo 0

				End If
			End If
		Next

	End If
End Sub

Public Sub SelectAllText(ByVal TxtBox As TextBox)
	' bFlxGrdOut is tested against Nothing here. When it is unset, it is only set to False and
	' nothing is selected on that call.
	If bFlxGrdOut IsNot Nothing Then
		If String.IsNullOrEmpty(TxtBox.Text) = False Then
			If bFlxGrdOut = True Then
				bFlxGrdOut = False
				' Flipping HideSelection twice leaves it at its original value. The flag is reset
				' first, so this happens at most once per setting of the flag.
				TxtBox.HideSelection = Not (TxtBox.HideSelection)
				TxtBox.HideSelection = Not (TxtBox.HideSelection)
			End If
			TxtBox.SelectionStart = 0
			TxtBox.SelectionLength = TxtBox.Text.Length
		End If
	Else
		bFlxGrdOut = False
	End If
End Sub

Public Function CountCharsInString(ByVal sInputString As String, ByVal sSearchChars As Char) As Integer

	Try
		If String.IsNullOrEmpty(sInputString) = True Then
			Return 0
		End If

		' Escapes the character and wraps it in a character class, so the regular expression
		' matches only that one character: "a,b,c" with ',' gives 2. Any regex error returns 0.
		Dim iCount As Integer = System.Text.RegularExpressions.Regex.Matches(sInputString, "[" & System.Text.RegularExpressions.Regex.Escape(CStr(sSearchChars)) & "]").Count

		Return iCount
	Catch
		Return 0
	End Try
End Function

''' <summary>
''' Finds the byte offset of the next character the reader will return, which BaseStream.Position
''' alone does not give because the reader buffers ahead. It reads the reader's private fields
''' through reflection. If a field is not found under these names, GetField returns Nothing and the
''' Catch returns 0.
''' </summary>
Public Function GetPosition(ByVal strmReader As StreamReader) As Long
	Try
		Dim charPosField = strmReader.GetType.GetField("charPos", BindingFlags.DeclaredOnly Or BindingFlags.NonPublic Or BindingFlags.Instance)
		Dim byteLenField = strmReader.GetType.GetField("byteLen", BindingFlags.DeclaredOnly Or BindingFlags.NonPublic Or BindingFlags.Instance)
		Dim charBufferField = strmReader.GetType.GetField("charBuffer", BindingFlags.DeclaredOnly Or BindingFlags.NonPublic Or BindingFlags.Instance)

		Dim byteLen As Integer = CInt(byteLenField.GetValue(strmReader))

		' Correct the position by removing the number of bytes in the stream
		' that have not yet been read.
		Dim position As Long = strmReader.BaseStream.Position - byteLen

		Dim charPos As Integer = CInt(charPosField.GetValue(strmReader))
		If charPos > 0 Then
			Dim charBuffer = CType(charBufferField.GetValue(strmReader), Char())
			Dim encoding As System.Text.Encoding = strmReader.CurrentEncoding
			' Re-encodes the characters already consumed to count their bytes: ten ASCII
			' characters add 10, making the position 10.
			Dim byteCount As Long = encoding.GetBytes(charBuffer, 0, charPos).Length
			position = position + byteCount
		End If

		Return position
	Catch ex As Exception
		Return 0
	End Try
End Function

#End Region

#Region "Clone object "
Function Clone(Of T As Class)(ByVal source As T) As T

	' Deep-copies source by serializing it with BinaryFormatter, so source and every object it
	' references must be serializable; otherwise the exception reaches the caller.
	Using memoryStream = New MemoryStream

		Dim formatter As New BinaryFormatter
		formatter.Serialize(memoryStream, source)
		' Rewinds the stream so that Deserialize reads from the start rather than from the end
		' just written.
		memoryStream.Position = 0
		Return CType(formatter.Deserialize(memoryStream), T)

	End Using
End Function
#End Region

#Region "Number conversion for Hz and m/min and ft/min"
''' <summary>
''' The control's Tag must be set, or Tag.ToString throws. Only the three listed patterns are
''' applied: Tag "0.00" with 3.14159 shows "3.14". Any other Tag shows the full CStr value.
''' </summary>
Sub SetTextByFormat(ByRef Cntrl As Label, ByVal inputValue As Double)
	Dim sFormat As String
	sFormat = Cntrl.Tag.ToString
	Select Case sFormat
		Case ("0.000"), ("0.00"), ("0.0")
			Cntrl.Text = Format(inputValue, sFormat)
		Case Else
			Cntrl.Text = CStr(inputValue)
	End Select
End Sub
Sub SetTextByFormat(ByRef Cntrl As TextBox, ByVal inputValue As Double)
	Dim sFormat As String
	sFormat = Cntrl.Tag.ToString
	Select Case sFormat
		Case ("0.000"), ("0.00"), ("0.0")
			Cntrl.Text = Format(inputValue, sFormat)
		Case Else
			Cntrl.Text = CStr(inputValue)
	End Select
End Sub
#End Region

#Region "Limit the Input"

''' <summary>
''' Basic function for all the keypress subs. It checks, if pressed key is acceptable.
''' If true - key is passed to the TextBox, if false - key is ignored
''' </summary>
''' <param name="txtBoxWithValue">Current TextBox</param>
''' <param name="KeyChar">Obtained 'KeyPress' value</param>
''' <param name="isMinusAvailable">If TRUE - gives opportunity to enter '-' and dot</param>
''' <param name="txtLength">Max possible symbols, the TextBox can contain</param>
''' <returns>Acceptable - TRUE, non-acceptable - FALSE</returns>
''' <remarks></remarks>
Public Function isKeyAllow(ByVal txtBoxWithValue As TextBox, ByVal KeyChar As Char, ByVal isMinusAvailable As Boolean, ByVal txtLength As Integer) As Boolean
	' When the box is full and nothing is selected, every key is rejected except Backspace and
	' Delete, so a selected range can still be overtyped.
	If txtBoxWithValue.Text.Length >= txtLength And txtBoxWithValue.SelectionLength = 0 And KeyChar <> Chr(Keys.Back) And KeyChar <> Chr(127) Then Return False

	Select Case KeyChar
		Case "0"c To "9"c ' Only numbers are allow
			Return True
		Case "a"c To "z"c, "A"c To "Z"c  ' Only letters are not allow
			Return False
		' A minus sign is accepted only with the caret at position 0, and only if the text has
		' none yet or is wholly selected. "-5" with the caret at 0 and no selection rejects a
		' second '-'.
		Case "-"c  ' Only for vanes step and comp
			If isMinusAvailable Then
				If txtBoxWithValue.SelectionStart > 0 Then
					Return False
				Else
					If txtBoxWithValue.Text.Contains("-") And txtBoxWithValue.SelectionLength <> txtBoxWithValue.Text.Length Then
						Return False
					Else
						Return True
					End If
				End If
			Else
				Return False
			End If

		' Only one decimal separator of either kind is accepted: after a '.', typing ',' is
		' rejected unless the whole text is selected and will be replaced.
		Case ","c, "."c  ' Only numbers with fractions
			If Not txtBoxWithValue.Text.Contains(".") And Not txtBoxWithValue.Text.Contains(",") Then
				Return True
			Else
				If (txtBoxWithValue.Text.Contains(".") Or txtBoxWithValue.Text.Contains(",")) And txtBoxWithValue.SelectionLength <> txtBoxWithValue.Text.Length Then
					Return False
				Else
					Return True
				End If
			End If
		Case Chr(Keys.Back) ' Delete buttons
			Return True
		' Character codes 3 and 22 are Ctrl+C and Ctrl+V. Pasted text is not checked by this
		' function.
		Case Chr(3), Chr(22) ' Copy and paste
			Return True
		Case Else
			Return False
	End Select
End Function

''' <summary>
''' Implementers map a part name to a GetText delegate that produces that part's text when invoked.
''' </summary>
Interface IMethodByName
	Function GetMethodForName(ByVal PartName As String) As GetText

End Interface

#End Region

	Delegate Function GetText() As String

	''' <summary>
	''' Keeps references to Row and Column objects rather than indices, and rereads Index on each
	''' update, so the control follows its cell when rows or columns move. The control is added as a
	''' child of the grid.
	''' </summary>
	Friend Class HostedControl
		Friend flxGrd As C1FlexGrid
		Friend Cntrl As Control ' Hosted control
		Friend _row As C1.Win.C1FlexGrid.Row ' position 
		Friend _col As C1.Win.C1FlexGrid.Column ' position 
		Friend Enum eAlign
			Left
			Right
		End Enum
		Private _Enabled As Boolean
		''' <summary>
		''' The setter forwards to the control, but the getter returns the cached field. Changes
		''' made directly on Cntrl are not reflected here.
		''' </summary>
		Friend Property Enabled As Boolean
			Get
				Return _Enabled
			End Get
			Set(value As Boolean)
				_Enabled = value
				Cntrl.Enabled = _Enabled
			End Set
		End Property
		Private _Visible As Boolean
		Friend Property Visible As Boolean
			Get
				Return _Visible
			End Get
			Set(value As Boolean)
				_Visible = value
				Cntrl.Visible = _Visible
			End Set
		End Property
		Friend Sub New(ByVal flex As C1FlexGrid, ByVal hosted As Control,
					ByVal row As Integer, ByVal col As Integer, Optional _Visible As Boolean = True)
			flxGrd = flex
			Cntrl = hosted

			_row = flex.Rows.Item(row)
			_col = flex.Cols.Item(col)

			' Visibility is applied to the control directly; the first UpdatePosition call then
			' shows or hides it from the cell's geometry.
			Cntrl.Visible = _Visible
			flxGrd.Controls.Add(Cntrl)
		End Sub
		Friend Function UpdatePosition() As Boolean
			Dim R As Integer
			Dim C As Integer
			Dim rcCell As Rectangle


			R = _row.Index
			C = _col.Index
			' Index becomes negative once the row or column has been removed from the grid. This
			' is the only case that returns False.
			If R < 0 OrElse C < 0 Then Return False
			rcCell = flxGrd.GetCellRect(R, C, False)
			' Hides the control when the cell has no size or lies outside the grid's client area,
			' for example when scrolled out of view; otherwise the control fills the cell.
			If rcCell.Width <= 0 OrElse rcCell.Height <= 0 OrElse Not rcCell.IntersectsWith(flxGrd.ClientRectangle) Then
				Cntrl.Visible = False
			Else
				Cntrl.Bounds = rcCell
				Cntrl.Visible = True
			End If
			Return True

		End Function

		Friend Function UpdatePosition(ByVal eAlignImage As eAlign, oSize As System.Drawing.Size) As Boolean
			Dim R As Integer
			Dim C As Integer
			Dim rcCell As Rectangle


			R = _row.Index
			C = _col.Index
			If R < 0 OrElse C < 0 Then Return False
			rcCell = flxGrd.GetCellRect(R, C, False)
			If rcCell.Width <= 0 OrElse rcCell.Height <= 0 OrElse Not rcCell.IntersectsWith(flxGrd.ClientRectangle) Then
				Cntrl.Visible = False
			Else
				If eAlignImage = eAlign.Left Then
					' Uses oSize only for the width and takes the height from the cell. With Right
					' alignment, a cell spanning x 100 to 180 and a width of 16 puts the control
					' at x 164.
					Cntrl.Bounds = New Rectangle(rcCell.Location, New Size(oSize.Width, rcCell.Height))
				Else
					Cntrl.Bounds = New Rectangle(New Point(rcCell.Right - oSize.Width, rcCell.Top), New Size(oSize.Width, rcCell.Height))
				End If
				Cntrl.Visible = True
			End If
			Return True

		End Function
		Friend Sub ClearControls()
			' Removes every child control from the grid, including those of other HostedControl
			' instances, not just this one.
			flxGrd.Controls.Clear()
		End Sub
		Friend Sub Clear()
			' Detaches only this control and does not dispose it.
			flxGrd.Controls.Remove(Cntrl)
		End Sub
	End Class

	''' <summary>
	''' The explicit values give each name a fixed integer position from 0 to 6.
	''' </summary>
	Enum colNamen
		Number = 0
		Name = 1
		Value = 2
		Unit = 3
		Range = 4
		Level = 5
		NumberForFilter = 6
	End Enum

	Enum ePartType
		eNotEditable
		eEditable
		eSystem
	End Enum

	Enum eSystemParts
		eSeparator
		eDate
		eTime
		eHardWare
		eSoftWare
		eSystemName
		eSerialNumber
		eNone
	End Enum



End Module
