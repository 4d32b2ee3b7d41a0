Option Strict Off
Option Explicit On
Partial Friend Class frmPrintParams

	''' <summary>
	''' The checked parameter lists as tables (number, name, value, unit) up to the current level;
	''' with "Configuration only" just the parameters in the mask, with "Functional order" the
	''' checked lists 0 to 2 in one table sorted by number.
	''' </summary>
	Private Sub RenderReport(ByVal prnSet As System.Drawing.Printing.PrinterSettings, ByVal oPrnDoc As C1.C1Preview.C1PrintDocument)
		Dim oGrids As New List(Of C1.Win.C1FlexGrid.C1FlexGrid)
		' An option counts only while its checkbox is enabled, so a checked but disabled box is
		' ignored.
		Dim bConfigOnly As Boolean = (chkConfigOnly.Enabled And chkConfigOnly.CheckState = CheckState.Checked)
		Dim bFunctional As Boolean = (chkFunctionalOrder.Enabled And chkFunctionalOrder.CheckState = CheckState.Checked)
		Dim wList, i As Integer
		Dim lIndexes As List(Of Integer)

		For wList = 0 To 3
			If chkParamLists(wList).CheckState <> CheckState.Checked Then Continue For
			' In functional order, lists 0 to 2 all go into one tagged grid. Once that grid is
			' first in oGrids, any further checked list up to 2 is skipped.
			If bFunctional And wList <= 2 And oGrids.Count > 0 AndAlso Not oGrids(0).Tag Is Nothing Then Continue For
			lIndexes = New List(Of Integer)
			' The loop starts at index 1, so sParams(0) never enters the report.
			For i = 1 To UBound(sParams)
				If sParams(i) Is Nothing Then Continue For
				With sParams(i)
					If .wLevel > wAktLevel Then Continue For
					If bConfigOnly And Not .bParamInMask Then Continue For
					If bFunctional And wList <= 2 Then
						' In the merged table, a parameter of any checked list 0 to 2 is included,
						' whatever the current wList.
						If .wListNumber > 2 OrElse chkParamLists(.wListNumber).CheckState <> CheckState.Checked Then Continue For
					ElseIf .wListNumber <> wList Then
						Continue For
					End If
				End With
				lIndexes.Add(i)
			Next i
			' Sorting by parameter number is what interleaves the merged lists into one numeric
			' order.
			lIndexes.Sort(Function(a, b) sParams(a).lNumber.CompareTo(sParams(b).lNumber))

			Dim oGrid As New C1.Win.C1FlexGrid.C1FlexGrid
			oGrid.Rows.Fixed = 1
			oGrid.Cols.Fixed = 0
			oGrid.Cols.Count = 4
			' One header row plus one row per parameter, so an empty list still prints its header.
			oGrid.Rows.Count = lIndexes.Count + 1
			oGrid.Cols(0).Caption = sLanguage(548)
			oGrid.Cols(1).Caption = sLanguage(549)
			oGrid.Cols(2).Caption = sLanguage(550)
			oGrid.Cols(3).Caption = ""
			For i = 0 To lIndexes.Count - 1
				With sParams(lIndexes(i))
					oGrid(i + 1, 0) = CStr(.lNumber)
					oGrid(i + 1, 1) = .sName
					oGrid(i + 1, 2) = GetParamFormat(lIndexes(i), .fValue, True)
					oGrid(i + 1, 3) = .sUnit
				End With
			Next i
			If bFunctional And wList <= 2 Then oGrid.Tag = True
			oGrids.Add(oGrid)
		Next wList

		RenderGridReport(oPrnDoc, Me.Text & "  " & sProperties.sSystemName, 2, oGrids.ToArray)
	End Sub

End Class
