' Lets the user pick which parameter lists to print, then builds a C1PrintDocument and shows it in
' a modal print preview. On load, the checkboxes named _chkParamLists_0, _chkParamLists_1 and so
' on are gathered into the chkParamLists array and given a shared state-change handler. That
' handler keeps a running count of checked lists to enable printing. It enables the
' functional-order option once two of the first three lists are checked.
#Region "frmPrintParams"

Option Strict Off
Option Explicit On

Friend Class frmPrintParams
	Inherits System.Windows.Forms.Form
	
	Dim bFormIsLoaded As Boolean = False
	''' <summary>
	''' Set to 4 at the end of Load, so unchecking one list leaves 3. Printing is disabled only when
	''' the count falls to 0.
	''' </summary>
	Dim wPrintListCount As Short ' anzahl der angeklickten Liste(n)
	Dim iLaufNr As Integer
	Dim ikParamListNumber As Short
	
	Dim wListNumber As Short
	
	Private Sub thisForm_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
		If Me.Visible Then
			HelpProvider1.HelpNamespace = sHelpFile
		End If
	End Sub
	
	Private Sub chkParamLists_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Index As Short = chkParamLists.GetIndex(eventSender)
		
		' Events raised before Load finishes are ignored, so setup does not shift the count.
		If bFormIsLoaded Then
			If chkParamLists(Index).CheckState = System.Windows.Forms.CheckState.Checked Then
				wPrintListCount = wPrintListCount + 1
			Else
				wPrintListCount = wPrintListCount - 1
			End If
			If wPrintListCount > 0 Then
				cmdPrint.Enabled = True
			Else
				cmdPrint.Enabled = False
			End If
			
			'%%% Sortier-Enable bei Parameter-, Messliste.
			Dim iSelectCount As Short
			Dim iSelectIndex As Short
			iSelectCount = 0
			' Only indices 0 to 2 are counted, so list 3 never enables functional order. For
			' example, lists 0 and 2 checked gives a count of 2, which enables it.
			For iSelectIndex = 0 To 2
				If chkParamLists(iSelectIndex).CheckState = System.Windows.Forms.CheckState.Checked Then
					iSelectCount = iSelectCount + 1
				End If
			Next iSelectIndex
			If iSelectCount >= 2 Then
				chkFunctionalOrder.Enabled = True
			Else
				chkFunctionalOrder.Enabled = False
			End If
		End If
	End Sub
	
	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Me.Close()
	End Sub
	
	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		Try
			Windows.Forms.Cursor.Current = Cursors.WaitCursor
			PrintParams()
			' If PrintParams throws, the message box appears and the dialog stays open.
			Me.Close()
			Windows.Forms.Cursor.Current = Cursors.Default
		Catch exep As Exception
			MsgBox(exep.ToString())
		End Try
	End Sub
	
	Private Sub PrintParams()
		' C1PrintDocument erstellen
		Dim Doc As C1.C1Preview.C1PrintDocument = New C1.C1Preview.C1PrintDocument
		
		'Parametrierungen ausdrucken
		
		Windows.Forms.Cursor.Current = Cursors.WaitCursor
		' RenderReport is given a new PrinterSettings instance and fills Doc before the preview is
		' built.
		RenderReport(New System.Drawing.Printing.PrinterSettings, Doc)
		Windows.Forms.Cursor.Current = Cursors.Default
		
		' Print preview erstellen
		Dim myfrmPrint As frmPrint = New frmPrint(Doc, 0, 2)

		ShowModalWindow(myfrmPrint)
	End Sub
	
	Private Sub frmPrintParams_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		GlobalKeyHandler(eventArgs, Me)
	End Sub
	
	Private Sub frmPrintParams_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Windows.Forms.Cursor.Current = Cursors.WaitCursor
		Dim iCount As Short
		Dim oCheckBox As CheckBox = Nothing
		
		iCount = 0
		' The loop stops at the first missing name, so indices must run consecutively from 0.
		Do 
			oCheckBox = CType(ReflectionInfo.GetControlByName("_chkParamLists_" & CStr(iCount), Me), CheckBox)
			If Not IsNothing(oCheckBox) Then
				chkParamLists.SetIndex(oCheckBox, CType(iCount, Integer))
				AddHandler oCheckBox.CheckStateChanged, AddressOf chkParamLists_CheckStateChanged

				iCount = iCount + 1
			Else
				Exit Do
			End If
		Loop 
		
		SetWinStartPos(Me)
		
		SetLanguageText()
		
		' With no parameters in the mask, config-only cannot be chosen. Otherwise it starts
		' checked when bMaskOn is set.
		If (GetNoOfParamInMask = 0) Then
			chkConfigOnly.Enabled = False
		Else
			If bMaskOn Then
				chkConfigOnly.CheckState = System.Windows.Forms.CheckState.Checked
			End If
		End If		
		
		wPrintListCount = 4
		Windows.Forms.Cursor.Current = Cursors.Default
		bFormIsLoaded = True
	End Sub
	
	Public Sub SetLanguageText()
		SetFormFont(Me, "")
		
		Me.Text = sLanguage(518)
		
		cmdPrint.Text = sLanguage(157)
		cmdClose.Text = sLanguage(53)
		chkConfigOnly.Text = sLanguage(519)
		fraPrintConfig.Text = sLanguage(520)
		chkParamLists(0).Text = sLanguage(3)
		chkParamLists(1).Text = sLanguage(4)
		chkParamLists(2).Text = sLanguage(5)
		chkParamLists(3).Text = sLanguage(6)
		chkFunctionalOrder.Text = sLanguage(521)
	End Sub
	
	''' <summary>
	''' The body is empty, so connection status changes have no effect here.
	''' </summary>
	Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
		
	End Sub
End Class
#End Region
