' Lists the CAN hardware entries from the 1-based CAN.sCanHardware array, preselects the entry
' whose wHWIndex equals cCanHw, and lets the user pick one. OK stores the chosen 1-based array
' position, and FormClosed copies it into wGlobalHandOver, so 0 means the form closed without a
' choice. Entries whose sDeviceName matches sDeviceName also show their device number in hex. For
' those entries the New Number button calls CanApi2.SetDeviceName and then CAN.SetDeviceNr, and it
' updates the list and the array only after both succeed.
Option Strict Off
Option Explicit On

Friend Class frmSelectCanHW
	Inherits System.Windows.Forms.Form
	
	Private bFormIsLoaded As Boolean = False

	''' <summary>
	''' Chosen 1-based array position. Load resets it to 0, and only cmdOk_Click sets it.
	''' </summary>
	Private wHWListIndex As Short
	
	''' <summary>
	''' Only entries with this device name get the hex number column and an enabled New Number
	''' button.
	''' </summary>
	Dim sDeviceName As String = "pcan_usb"
	
	Private Sub thisForm_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        If Me.Visible Then
            HelpProvider1.HelpNamespace = sHelpFile
        End If
	End Sub
	
	Private Sub cmdNewNumber_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNewNumber.Click
        Dim lNewNumber As Integer
        Dim sHWNumber As String = ""

		Try
			' If an item is selected but none has focus, focus it so FocusedItem below is not
			' Nothing. If nothing is selected either, the resulting exception lands in the Catch
			' and shows the error message.
			If lvwCanHW.FocusedItem Is Nothing AndAlso lvwCanHW.SelectedItems.Count > 0 Then lvwCanHW.SelectedItems(0).Focused = True
			' The prompt is prefilled with the current number in hex. The list position is
			' 0-based, so +1 maps it to the array entry.
			sHWNumber = InputBox(sLanguage(1094), lvwCanHW.FocusedItem.SubItems(1).Text, Hex(sCanHardware(lvwCanHW.FocusedItem.Index + 1).lHWNumber))
			
			If sHWNumber = "" Then Exit Sub
			
			' Only one or two hex digits are taken, giving 1 to FF. For example "1A" becomes
			' Val("&H1A&") = 26. A zero result or an unchanged number does nothing.
			If sHWNumber.Length <= 2 Then
				If sHWNumber <> "" Then lNewNumber = Val("&H" & sHWNumber & "&")
	            If lNewNumber > 0 And lNewNumber <> sCanHardware(lvwCanHW.FocusedItem.Index + 1).lHWNumber Then
	                ' SetDeviceNr runs only after SetDeviceName returns 0, and it uses the
	                ' hardware index kept in the item's Tag. The array is updated only when both
	                ' calls return 0, so the list and the array stay in step.
	                If (CanApi2.SetDeviceName(sDeviceName) = 0) Then
	                    If CAN.SetDeviceNr(CShort(lvwCanHW.FocusedItem.Tag), lNewNumber) = 0 Then
	                        If lvwCanHW.FocusedItem.SubItems.Count > 2 Then
	                            lvwCanHW.FocusedItem.SubItems.Item(2).Text = Hex(lNewNumber) & "h"
	                        Else
	                            lvwCanHW.FocusedItem.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Hex(lNewNumber) & "h"))
	                        End If
	                        sCanHardware(lvwCanHW.FocusedItem.Index + 1).lHWNumber = lNewNumber
						End If
					End If
				End If
			End If
		Catch ex As Exception
			NORROLIXMsgBox(sLanguage(1095), 48, "FenneVik", -1)
		End Try
	End Sub

    Private Sub frmSelectCanHW_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        GlobalKeyHandler(eventArgs, Me)
    End Sub
	
	''' <summary>
	''' Every column except the last is sized to its header text. A width of -2 then makes the last
	''' column fill the remaining width.
	''' </summary>
	Sub ColumnResize()
        Dim i As Integer = 0

        With lvwCanHW
            Do While i < .Columns.Count - 1
                .Columns(i).AutoResize(System.Windows.Forms.ColumnHeaderAutoResizeStyle.HeaderSize)
                i = i + 1
            Loop
        End With
        With lvwCanHW
            .Columns(.Columns.Count - 1).Width = -2
        End With
    End Sub

    Private Sub frmSelectCanHW_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim iHW_Index As Integer
        Dim itmX As System.Windows.Forms.ListViewItem
        wHWListIndex = 0

		SetFormFont(Me, "")
		SetWinStartPos(Me)
		SetLanguageText()
		
		'read out supported hardware
		For iHW_Index = 1 To UBound(CAN.sCanHardware)

		    ' Column 0 shows the 1-based index. The Tag holds wHWIndex as text, which
		    ' cmdNewNumber_Click reads back with CShort.
		    itmX = lvwCanHW.Items.Add(iHW_Index)

		    itmX.Tag = CStr(CAN.sCanHardware(iHW_Index).wHWIndex)
			If itmX.SubItems.Count > 1 Then
				itmX.SubItems(1).Text = CAN.sCanHardware(iHW_Index).sHWName
			Else
                itmX.SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, CAN.sCanHardware(iHW_Index).sHWName))
            End If

            If CAN.sCanHardware(iHW_Index).sDeviceName = sDeviceName Then
                If itmX.SubItems.Count > 2 Then
                    itmX.SubItems.Item(2).Text = Hex(CAN.sCanHardware(iHW_Index).lHWNumber) & "h"
                Else
                    itmX.SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Hex(CAN.sCanHardware(iHW_Index).lHWNumber) & "h"))
                End If
            End If
            If cCanHw = CAN.sCanHardware(iHW_Index).wHWIndex Then itmX.Selected = True

        Next iHW_Index

        ' When no entry matches cCanHw, the first item is selected.
        If lvwCanHW.SelectedItems.Count = 0 Then
            lvwCanHW.Items.Item(0).Selected = True
        End If

		ColumnResize()
		
		bFormIsLoaded = True
	End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		If lvwCanHW.SelectedItems.Count = 0 Then Exit Sub
		' +1 turns the 0-based list position into the 1-based array index read by the caller.
		wHWListIndex = lvwCanHW.SelectedItems(0).Index + 1
        Me.Close()
	End Sub

	''' <summary>
	''' Empty body: connection status changes have no effect on this form.
	''' </summary>
	Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
	End Sub

	Sub SetLanguageText()
        Dim sCaptionFormat As String = ""

		Me.Text = sLanguage(1090)
		cmdOk.Text = sLanguage(1089)
		cmdCancel.Text = sLanguage(168)
		cmdNewNumber.Text = sLanguage(1088)
		
        lvwCanHW.Columns.Item(0).Text = sLanguage(254)
        lvwCanHW.Columns.Item(2).Text = sLanguage(1091)
        lvwCanHW.Columns.Item(1).Text = sLanguage(1092)

        lblInfo.Text = sLanguage(1093)
		
		' Column widths depend on the header text set above, so they are resized again.
		ColumnResize()
	End Sub

    Private Sub frmSelectCanHW_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Hands the choice back to the caller. Cancel or closing the window leaves 0.
        wGlobalHandOver = wHWListIndex
    End Sub

    Private Sub lvwCanHW_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwCanHW.MouseDown
        ' Clicking selects the item under the pointer, and clicking empty space leaves the
        ' selection unchanged.
        Dim itmClicked As System.Windows.Forms.ListViewItem = lvwCanHW.GetItemAt(e.X, e.Y)
        If itmClicked IsNot Nothing Then itmClicked.Selected = True
    End Sub

    Private Sub lvwCanHW_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCanHW.SelectedIndexChanged
        ' New Number is enabled only while the selected entry's device name matches sDeviceName.
        If lvwCanHW.SelectedItems.Count > 0 AndAlso sCanHardware(lvwCanHW.SelectedItems.Item(0).Index + 1).sDeviceName = sDeviceName Then
            cmdNewNumber.Enabled = True
        Else
            cmdNewNumber.Enabled = False
        End If
    End Sub
End Class
