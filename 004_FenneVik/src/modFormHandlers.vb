''' <summary>
''' Key handling shared by the numeric text boxes of the configuration and graph forms, as their
''' handlers use it: a KeyPress lets through only what a number field takes and reports Enter; a
''' KeyDown steps the number with the arrow keys and reports when it changed.
''' </summary>
Module modFormHandlers

  ''' <summary>
  ''' Lets digits, Backspace and (where allowed) one leading minus sign and one decimal separator
  ''' through; every other key is refused. Returns True for Enter, which is consumed and selects the
  ''' text, so the caller then applies the value.
  ''' </summary>
  Public Function NumericKeyPress(ByVal oBox As TextBox, ByVal e As KeyPressEventArgs, Optional ByVal bNegative As Boolean = True, Optional ByVal bDecimal As Boolean = True) As Boolean
    Select Case e.KeyChar
      Case Chr(13)
        e.Handled = True
        If oBox IsNot Nothing Then oBox.SelectAll()
        Return True
      Case Chr(8), Chr(3), Chr(22), Chr(24), Chr(1)
        ' Backspace and Ctrl+C/V/X/A.
        Return False
      Case "0"c To "9"c
        Return False
      Case "-"c
        If Not bNegative Then e.Handled = True
        Return False
      Case "."c, ","c
        If Not bDecimal Then e.Handled = True
        Return False
      Case Else
        e.Handled = True
        Return False
    End Select
  End Function

  ''' <summary>
  ''' Up/Down (PageUp/PageDown ten times) step the number in the box by fStep within fMin..fMax.
  ''' Returns True when the value was stepped or Enter was pressed, so the caller applies it.
  ''' </summary>
  Public Function StepKeyDown(ByVal oBox As TextBox, ByVal e As KeyEventArgs, ByVal fStep As Double, Optional ByVal fMin As Double = Double.MinValue, Optional ByVal fMax As Double = Double.MaxValue) As Boolean
    Dim fFactor As Double
    Select Case e.KeyCode
      Case Keys.Up : fFactor = 1
      Case Keys.Down : fFactor = -1
      Case Keys.PageUp : fFactor = 10
      Case Keys.PageDown : fFactor = -10
      Case Keys.Enter
        Return True
      Case Else
        Return False
    End Select
    e.Handled = True
    If Not IsNumeric(oBox.Text) Then Return False
    Dim fValue As Double = TextToDouble(oBox.Text) + fFactor * fStep
    If fValue < fMin Then fValue = fMin
    If fValue > fMax Then fValue = fMax
    oBox.Text = CStr(Math.Round(fValue, 6))
    oBox.SelectAll()
    Return True
  End Function

  ''' <summary>
  ''' KeyPress of a text box that shows one parameter: the number is filtered, and Enter writes the
  ''' typed value to the parameter lNumber (or, when 0, to the number the form's display code keeps
  ''' in the box's Tag) and shows the value the parameter then holds.
  ''' </summary>
  Public Sub ParamBoxKeyPress(ByVal oBox As TextBox, ByVal e As KeyPressEventArgs, ByVal hwnd As Integer, Optional ByVal lNumber As Integer = 0)
    If Not NumericKeyPress(oBox, e) Then Exit Sub
    If lNumber <= 0 AndAlso oBox.Tag IsNot Nothing AndAlso IsNumeric(oBox.Tag) Then lNumber = CInt(oBox.Tag)
    If lNumber <= 0 Then Exit Sub
    Dim lIndex As Integer = GetParamIndexByNumber(lNumber)
    If lIndex < 0 Then Exit Sub
    If IsNumeric(oBox.Text) Then SetValue(lNumber, TextToDouble(oBox.Text), hwnd)
    oBox.Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
    oBox.SelectAll()
  End Sub

End Module
