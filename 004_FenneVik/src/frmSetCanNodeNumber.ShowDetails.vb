Option Strict Off
Option Explicit On
Partial Friend Class frmSetCanNodeNumber

	''' <summary>
	''' Shows the node numbers of the configuration parameters (lCanOpenConfigParam, same position
	''' as the boxes); boxes and labels past the configuration, or of a parameter the unit lacks,
	''' are hidden or locked.
	''' </summary>
	Private Sub ShowDetailsConfiguration()
		Dim i As Integer
		Dim lIndex As Integer

		For i = 0 To txtCanOpenConfig.Count - 1
			If lCanOpenConfigParam Is Nothing OrElse i > UBound(lCanOpenConfigParam) Then
				txtCanOpenConfig(i).Visible = False
				If i < lblNodeNo.Count Then lblNodeNo(i).Visible = False
				Continue For
			End If
			lIndex = GetParamIndexByNumber(lCanOpenConfigParam(i))
			If lIndex < 0 Then
				txtCanOpenConfig(i).Text = ""
				txtCanOpenConfig(i).Enabled = False
			Else
				txtCanOpenConfig(i).Text = GetParamFormat(lIndex, sParams(lIndex).fValue, False)
				txtCanOpenConfig(i).Enabled = True
			End If
		Next i
	End Sub

End Class
