Option Strict Off
Option Explicit On
Partial Friend Class frmChangeErrorRatings

	''' <summary>
	''' Fills the list from vGlobalHandOver: slot 0 the count, slots 1..n the rating parameter
	''' numbers in the caller's order. A 0 gives an empty row (SetLanguageText names it).
	''' </summary>
	Private Sub FillErrorRatings()
		Dim iCount As Integer
		Dim lNumber As Integer
		Dim oParam As Kommunikation.Parameter
		Dim oItem As ListViewItem

		lvwErrorRatings.Items.Clear()
		For iCount = 1 To vGlobalHandOver(0)
			lNumber = CInt(Val(vGlobalHandOver(iCount)))
			If lNumber > 0 Then
				oItem = lvwErrorRatings.Items.Add(CStr(lNumber))
				oParam = GetParamInfo(sParams, lNumber)
				If oParam Is Nothing Then
					oItem.SubItems.Add("")
				Else
					oItem.SubItems.Add(oParam.sName)
				End If
			Else
				oItem = lvwErrorRatings.Items.Add("")
				oItem.SubItems.Add(sLanguage(569))
			End If
		Next iCount
		xItem = Nothing
		txtNumber.Text = ""
		lblName.Text = ""
		cmdUndo.Enabled = False
	End Sub

	''' <summary>
	''' Steps from lNumber to the next (bUp) or previous existing parameter number and puts it
	''' with its name into the selected row.
	''' </summary>
	Private Sub NextNumber(ByVal lNumber As Integer, ByVal bUp As Boolean)
		Dim bSearchBack As Boolean
		Dim oParam As Kommunikation.Parameter

		lNumber = SearchNextNumber(lNumber, bUp, bSearchBack, 0)
		oParam = GetParamInfo(sParams, lNumber)
		If oParam Is Nothing Then Exit Sub
		txtNumber.Text = CStr(lNumber)
		lblName.Text = oParam.sName
		If Not xItem Is Nothing Then
			xItem.Text = CStr(lNumber)
			xItem.SubItems(1).Text = oParam.sName
			cmdUndo.Enabled = True
		End If
	End Sub

End Class
