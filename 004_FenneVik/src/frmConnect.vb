' Shows the CAN nodes found by a bus scan in a grid and lets the user pick the one the program
' should connect to. On load, and again on rescan, RegisterCanDevices rebuilds the grid columns
' and adds one row per distinct device type and number from sCanNodes, storing the node index in
' each row's UserData. SetLanguageText then sets captions and row colours, and CheckSel enables
' the connect button only for nodes that are free or already connected to this PC's node number.
' Double click, Enter or the connect button run ChangeConnection, which writes the chosen type and
' number into CAN and sets wGlobalReturnValue to 1; cancel leaves it at 0. bInitForm is set while
' Load runs so that resize refills and row-move vetoes stay inactive during the rebuild.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports FenneVik.CAN
Imports C1.Win.C1FlexGrid
Imports FenneVik.Hwsystemproperty

Friend Class frmConnect
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set True for the whole Load handler; FlxGrd_Resize and FlxGrd_BeforeRowColChange check it,
	''' so the grid rebuild during load neither refills rows nor cancels row moves.
	''' </summary>
	Private bInitForm As Boolean 'disables resize on form load
	
	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
    End Sub
	
	''' <summary>
	''' Applies localized texts and the global font, then recomputes each row's status text and
	''' style from sCanNodes(UserData).wPcConnectNumber. The column captions are looked up by name,
	''' so RegisterCanDevices must have built the columns first. Finally the form width is set from
	''' the displayed column widths.
	''' </summary>
	Public Sub SetLanguageText()
	    Dim sMsg As String
	    Dim FontStyle As FontStyle
	    Dim AnzInf As Integer
	    Dim RowIdx As Integer


        FontStyle = FontStyle.Regular

        Try

            'Form wird ja nur einmal geladen, also alle festen Beschriftungen setzen
            'directly set form font to avoid setfocontrol problem in chinese font
            SetFormFont(Me, "")

            'Labels
            Me.Text = sLanguage(715)
            cmdChangeConnection.Text = sLanguage(735)
            cmdCancel.Text = sLanguage(168)
            cmdRescan.Text = sLanguage(736)

            FontStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)


            With FlxGrd
                .BeginUpdate()

                .Font = New System.Drawing.Font(sFont.sName, sFont.wSize, FontStyle, GraphicsUnit.Point)
                .Cols("kDeviceTyp").Caption = sLanguage(136)
                .Cols("kNodeNo").Caption = sLanguage(254)
                .Cols("kStatus").Caption = sLanguage(277)
                ' The system/software and serial columns exist only if RegisterCanDevices found at
                ' least one node with a hardware type or serial date, so their captions are
                ' guarded.
                If .Cols("kSystem") IsNot Nothing Then
                    .Cols("kSystem").Caption = sLanguage(266)
                    .Cols("kSoftware").Caption = sLanguage(267)
                End If
                If .Cols("kSerialDate") IsNot Nothing Then
                    .Cols("kSerialDate").Caption = sLanguage(684)
                    .Cols("kSerialNum").Caption = sLanguage(685)
                End If

                'Color by drawing method
                Dim oStyleNormal As CellStyle = FlxGrd.Styles.Add("Normal")
                oStyleNormal.ForeColor = SystemColors.WindowText
                Dim oStyleDisabled As CellStyle = FlxGrd.Styles.Add("Disabled")
                oStyleDisabled.ForeColor = SystemColors.GrayText

                Dim wIdx As Integer
                ' Row 0 is the fixed header; rows without UserData have no node behind them and
                ' are skipped.
                For RowIdx = 1 To FlxGrd.Rows.Count - 1
                    If FlxGrd.Rows(RowIdx).UserData IsNot Nothing Then
                        wIdx = CInt(FlxGrd.Rows(RowIdx).UserData)
                        If sCanNodes(wIdx).wPcConnectNumber = 0 Then
                            sMsg = sLanguage(734) 'not conncted
                            .Rows(RowIdx).Style = oStyleNormal
                        ElseIf sCanNodes(wIdx).wPcConnectNumber = -1 Then
                            sMsg = sLanguage(1248) 'not allowed
                            .Rows(RowIdx).Style = oStyleDisabled
                        Else
                            ' Example: wPcConnectNumber 5 with wMyNodeNumber 5 gives the connected
                            ' text, " 5" and the "me" suffix in normal style; with wMyNodeNumber 7
                            ' the row shows " 5" and is grayed.
                            sMsg = sLanguage(732) & " " & sCanNodes(wIdx).wPcConnectNumber
                            If sCanNodes(wIdx).wPcConnectNumber = wMyNodeNumber Then
                                sMsg = sMsg & " " & sLanguage(733) 'me
                                .Rows(RowIdx).Style = oStyleNormal
                            Else
                                .Rows(RowIdx).Style = oStyleDisabled
                            End If
                        End If
                        FlxGrd.item(RowIdx, "kStatus") = sMsg
                    End If
                Next RowIdx

                .Refresh()
                .EndUpdate()

                ' Example: columns 100, 60 and 120 pixels wide give a form width of 280 + 20 =
                ' 300.
                AnzInf = 0
                For Each col As Column In .Cols
                    AnzInf += col.WidthDisplay
                Next

                Me.Width = AnzInf + 20

            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

	End Sub
	
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' The caller reads wGlobalReturnValue after the form closes; 0 means no new connection was
		' made.
		wGlobalReturnValue = 0 'cancled
		Close()
	End Sub
	
	''' <summary>
	''' Rows are rebuilt first, then texts and row styles are reapplied, because RegisterCanDevices
	''' writes status strings but sets no row styles.
	''' </summary>
	Private Sub cmdRescan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRescan.Click
		RescanCanConnection()
		SetLanguageText()
		SetStyleflxGrid()
		FullListWithRows(FlxGrd)
	End Sub
	
	''' <summary>
	''' Runs the node query behind a waiting window with a wait cursor, then branches on
	''' wCanNodeCount as it stands afterwards. With no nodes the grid keeps only its header,
	''' connecting is disabled, and the form is disabled while the modal message is shown so it
	''' cannot be used behind it.
	''' </summary>
	Private Sub RescanCanConnection()
		
		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
		ShowWaitingWindow(eWaitingRoutine.eGetCanNodes, sLanguage(713), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
		System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
		
		If wCanNodeCount > 0 Then
			'den Lister neu laden
			RegisterCanDevices()
			CheckSel()
		Else
			'Liste leeren
			With FlxGrd
				.BeginUpdate()
				.Rows.Count = 1
				.EndUpdate()
			End With
			cmdChangeConnection.Enabled = False
			Enabled = False
			NORROLIXMsgBox(sLanguage(714), eMsgBoxStyle.Exclamation, sLanguage(713), -1)
			Enabled = True
		End If
	End Sub
	
	Private Sub cmdChangeConnection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChangeConnection.Click
		ChangeConnection()
	End Sub
	
	Private Sub frmConnect_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		GlobalKeyHandler(eventArgs, Me)
	End Sub
	
	''' <summary>
	''' The order matters: columns and rows must exist before captions and styles are set, CheckSel
	''' needs the selected row chosen by RegisterCanDevices, and FullListWithRows runs last on the
	''' finished layout.
	''' </summary>
	Private Sub frmConnect_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		bInitForm = True
		
		wGlobalReturnValue = 0 'cancled
		IniLoadPos(Me, "CanConnect")
		
		RegisterCanDevices() 'device register
		SetLanguageText()
		SetStyleflxGrid()
		CheckSel()
		FullListWithRows(FlxGrd)
		
		bInitForm = False
	End Sub
	
	''
	''  Formverarbeitung
	''    Habe List, verteile Namen, gib Nummer
	''
	Private Sub RegisterCanDevices()
		
		Dim RowIdx As Integer
		Dim Anz As Integer
        Dim s As String = ""
        Dim sysprop As SystemPropertyStruct
        Dim Version As VersionStruct

		'---------------------------------------------------------------------------------------------------------
		Try

            With FlxGrd '.item
                ' Cols.Count = 1 keeps a single column, which is renamed kDeviceTyp below;
                ' Rows.Count = 1 keeps only the header.
                .Cols.Count = 1
                .Cols.Fixed = 0
                .Rows.Fixed = 1
                .Rows.Count = 1 'remove all rows!

                'set Column types
                .Cols(.Cols.Count - 1).Name = "kDeviceTyp"
                .Cols.Item("kDeviceTyp").TextAlignFixed = TextAlignEnum.LeftCenter
                .Cols.Item("kDeviceTyp").TextAlign = TextAlignEnum.LeftCenter
                .Cols.Add()
                .Cols(.Cols.Count - 1).Name = "kNodeNo"
                .Cols.Item("kNodeNo").TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols.Item("kNodeNo").TextAlign = TextAlignEnum.CenterCenter
                .Cols.Add()
                .Cols(.Cols.Count - 1).Name = "kStatus"
                .Cols.Item("kStatus").TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols.Item("kStatus").TextAlign = TextAlignEnum.CenterCenter
            End With


            'Systemname
            For RowIdx = 0 To wCanNodeCount - 1
                If sCanNodes(RowIdx).lHardwareTyp <> 0 Then
                    'add column softwarename below
                    FlxGrd.Cols.Add()
                    FlxGrd.Cols(FlxGrd.Cols.Count - 1).Name = "kSystem"
                    FlxGrd.Cols.Item("kSystem").TextAlignFixed = TextAlignEnum.LeftCenter
                    FlxGrd.Cols.Item("kSystem").TextAlign = TextAlignEnum.LeftCenter
                    'add column softwarename
                    FlxGrd.Cols.Add()
                    FlxGrd.Cols(FlxGrd.Cols.Count - 1).Name = "kSoftware"
                    FlxGrd.Cols.Item("kSoftware").TextAlignFixed = TextAlignEnum.RightCenter
                    FlxGrd.Cols.Item("kSoftware").TextAlign = TextAlignEnum.RightCenter
                    Exit For
                End If
            Next

            'Serialnumber
            For RowIdx = 0 To wCanNodeCount - 1
                If sCanNodes(RowIdx).fSerialDate <> 0 Then
                    'add column serial date
                    FlxGrd.Cols.Add()
                    FlxGrd.Cols(FlxGrd.Cols.Count - 1).Name = "kSerialDate"
                    FlxGrd.Cols.Item("kSerialDate").TextAlignFixed = TextAlignEnum.RightCenter
                    FlxGrd.Cols.Item("kSerialDate").TextAlign = TextAlignEnum.RightCenter
                    'add column serial number
                    FlxGrd.Cols.Add()
                    FlxGrd.Cols(FlxGrd.Cols.Count - 1).Name = "kSerialNum"
                    FlxGrd.Cols.Item("kSerialNum").TextAlignFixed = TextAlignEnum.RightCenter
                    FlxGrd.Cols.Item("kSerialNum").TextAlign = TextAlignEnum.RightCenter
                    Exit For
                End If
            Next

            Anz = 0
            For RowIdx = 0 To wCanNodeCount - 1

                'add a new row
                FlxGrd.Rows.Count += 1
                Anz = FlxGrd.Rows.Count - 1

                'Devicetype
                If sCanNodes(RowIdx).wDeviceType = 15 Then
                    s = "Bootloader" 'bootloader is bad designed in the firmware CAN.h
                Else
                    s = sCanTypes(sCanNodes(RowIdx).wDeviceType)
                End If

                'check if a device with same number and type is already inserted, print only first one
                If Not IsNodeListed(Anz - 1, RowIdx) Then

                    'set Name
                    FlxGrd.item(Anz, "kDeviceTyp") = s
                    FlxGrd.item(Anz, "kNodeNo") = CStr(sCanNodes(RowIdx).wDeviceNumber)
                    'connected
                    If sCanNodes(RowIdx).wPcConnectNumber = 0 Then
                        s = sLanguage(734) 'not conncted
                    Else
                        s = sLanguage(732) & " " & sCanNodes(RowIdx).wPcConnectNumber
                        If sCanNodes(RowIdx).wPcConnectNumber = wMyNodeNumber Then
                            s &= " " & sLanguage(733) 'me
                        End If
                    End If
                    FlxGrd.item(Anz, "kStatus") = s

                    ' UserData holds the index into sCanNodes. It moves with the row when the grid
                    ' is sorted and is the only link from a grid row back to its node.
                    FlxGrd.Rows.Item(Anz).UserData = RowIdx 'index to canaddress

                    'System Info
                    If sCanNodes(RowIdx).lHardwareTyp <> 0 Then

                        Version = Nothing
                        Version.lHardwareTyp = sCanNodes(RowIdx).lHardwareTyp
                        ' Two encodings of the version number: Customer 70, Variant 3, ChangeIndex
                        ' 5 gives 70*10000 + 300 + 5 = 700305 with the new flag. Customer 12,
                        ' Variant 3, ChangeIndex 5 gives 12*1000 + 300 + 5 = 12305 without it.
                        If sCanNodes(RowIdx).sSwVersion.lCustomer > 65 Or sCanNodes(RowIdx).sSwVersion.lVariant > 9 Then 'then new version info?
                            Version.lSoftware = sCanNodes(RowIdx).sSwVersion.lCustomer * 10000 + sCanNodes(RowIdx).sSwVersion.lVariant * 100 + sCanNodes(RowIdx).sSwVersion.lChangeIndex
                            sysprop = GetSystemProperties(Version, True)
                        Else
                            Version.lSoftware = sCanNodes(RowIdx).sSwVersion.lCustomer * 1000 + sCanNodes(RowIdx).sSwVersion.lVariant * 100 + sCanNodes(RowIdx).sSwVersion.lChangeIndex
                            sysprop = GetSystemProperties(Version, False)
                        End If

                        ' Only unconnected nodes are checked. A rejected node is marked -1 in
                        ' sCanNodes itself, which SetLanguageText grays out and CheckSel refuses.
                        If sCanNodes(RowIdx).wPcConnectNumber = 0 Then
                            If Not GetAllowedVersion(sysprop, True, False, 0, True) Then
                                FlxGrd.item(Anz, "kStatus") = sLanguage(1248) 'not allowed
                                sCanNodes(RowIdx).wPcConnectNumber = -1
                            End If
                        End If

                        FlxGrd.item(Anz, "kSystem") = sysprop.sSystemName
                        FlxGrd.item(Anz, "kSoftware") = sysprop.sSoftwareVersionName

                    Else
                        ' Nodes without a hardware type get blank cells when another node caused
                        ' the columns to be created.
                        If FlxGrd.Cols.Item("kSystem") IsNot Nothing Then
                            FlxGrd.item(Anz, "kSystem") = ""
                            FlxGrd.item(Anz, "kSoftware") = ""
                        End If
                    End If

                    'Serialnumber
                    If sCanNodes(RowIdx).fSerialDate <> 0 Then
                        ' The custom format groups digits with a space; for example 1234 is shown
                        ' as "12 34".
                        FlxGrd.item(Anz, "kSerialDate") = sCanNodes(RowIdx).fSerialDate.ToString("## ##")
                        If sCanNodes(RowIdx).fSerialNumber <> 0 Then
                            FlxGrd.item(Anz, "kSerialNum") = sCanNodes(RowIdx).fSerialNumber
                        Else
                            FlxGrd.item(Anz, "kSerialNum") = ""
                        End If
                    End If
                Else
                    FlxGrd.Rows.Count -= 1
                End If
            Next

            'orginorder
            FlxGrd.Sort(SortFlags.Ascending, 0, 1)
            'select me
            FlxGrd.Row = 1
            For RowIdx = 1 To FlxGrd.Rows.Count - 1
                Anz = CInt(FlxGrd.Rows.Item(RowIdx).UserData)
                If sCanNodes(Anz).wPcConnectNumber = wMyNodeNumber Then
                    FlxGrd.Row = RowIdx
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
	End Sub
	
	''' <summary>
	''' Returns True when any of rows 1 to wLastRow already refers to a node with the same device
	''' type and number as sCanNodes(wNode). A wLastRow of 0 gives an empty loop and False, so only
	''' the first of several equal nodes is shown.
	''' </summary>
	Private Function IsNodeListed(ByVal wLastRow As Integer, ByVal wNode As Integer) As Boolean
		Dim wIdx As Integer
		For r As Integer = 1 To wLastRow
			If FlxGrd.Rows(r).UserData IsNot Nothing Then
				wIdx = CInt(FlxGrd.Rows(r).UserData)
				If sCanNodes(wIdx).wDeviceType = sCanNodes(wNode).wDeviceType And _
				sCanNodes(wIdx).wDeviceNumber = sCanNodes(wNode).wDeviceNumber Then
					Return True
				End If
			End If
		Next
		Return False
	End Function
	
	''' <summary>
	''' Uses the selected row's node. If already online with that very device, it just closes with
	''' result 0. Otherwise, while online, RecordsStopAllow and StopCommunication can each abort and
	''' leave the form open. Only after both succeed are the CAN target fields overwritten, the
	''' result set to 1 and the connection enabled.
	''' </summary>
	Public Sub ChangeConnection()
        Try
            Dim wIdx As Integer = CInt(FlxGrd.Rows(FlxGrd.RowSel).UserData)
            If bOnline And _
            sCanNodes(wIdx).wDeviceType = CAN.wDeviceType And _
            sCanNodes(wIdx).wDeviceNumber = CAN.wDeviceNumber Then
                wGlobalReturnValue = 0 'cancled
            Else
                If bOnline Then
                    If Not RecordsStopAllow() Then
                        Exit Sub
                    End If
                End If
                'communication stop!
                If bOnline Then
                    If Not Kommunikation.StopCommunication(False, False) Then
                        Exit Sub
                    End If
                End If
                'variablen setzen
                CAN.wDeviceType = sCanNodes(wIdx).wDeviceType
                CAN.wDeviceNumber = sCanNodes(wIdx).wDeviceNumber

                wGlobalReturnValue = 1 'connected
                CAN.EnableCanConnection()
            End If

            Close()

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
	
	''' <summary>
	''' Enables the connect button only when the current row has a node whose wPcConnectNumber is 0
	''' or wMyNodeNumber. Rejected nodes (-1) and nodes held by another number disable it. The node
	''' lookups run only for rows with UserData because of AndAlso.
	''' </summary>
	Private Sub CheckSel()
		
		Try

            If FlxGrd.Rows.Item(FlxGrd.Row).UserData IsNot Nothing AndAlso _
                (sCanNodes(CInt(FlxGrd.Rows.Item(FlxGrd.Row).UserData)).wPcConnectNumber = 0 Or _
                sCanNodes(CInt(FlxGrd.Rows.Item(FlxGrd.Row).UserData)).wPcConnectNumber = wMyNodeNumber) Then
                cmdChangeConnection.Enabled = True
            Else
                cmdChangeConnection.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

	End Sub
	
	Private Sub FlxGrd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlxGrd.Click
		CheckSel()
	End Sub
	
	''' <summary>
	''' Makes the grid read-only with whole-row selection and sets a fixed form height of 376.
	''' Column sizes come from AutoSizeCols over the current contents, so this runs after the rows
	''' are filled.
	''' </summary>
	Private Sub SetStyleflxGrid()
		
		With FlxGrd
            .BeginUpdate()

            .Rows(0).Selected = False
            .Cols.MinSize = 50 'Spaltenbreite

            .ShowSortPosition = ShowSortPositionEnum.None
            .KeyActionEnter = KeyActionEnum.None

            .AutoSizeCols()
            .AutoSizeRows()

            .SelectionMode = SelectionModeEnum.Row

            'FocusRect = frame, None= off
            .FocusRect = FocusRectEnum.None

            .Styles("Fixed").BackColor = Color.AliceBlue
            .Styles("Fixed").ForeColor = Color.Black

            'disable highlighting of selected row
            .Styles.Focus.BackColor = .Styles.Highlight.BackColor

            'Border Color like Border in Fixed
            .Styles.Fixed.Border.Color = .Styles.Normal.Border.Color

            ' The empty area below the last row copies the normal cell border and background so it
            ' blends with the rows.
            .Styles.EmptyArea.Border.Style = .Styles.Normal.Border.Style
            .Styles.EmptyArea.Border.Width = .Styles.Normal.Border.Width
            .Styles.EmptyArea.Border.Color = .Styles.Normal.Border.Color
            .Styles.EmptyArea.Border.Direction = .Styles.Normal.Border.Direction
            .Styles.EmptyArea.BackColor = .Styles.Normal.BackColor

            'Alle Spalten, und Individualeinstellungen
            For Each col As C1.Win.C1FlexGrid.Column In .Cols
                col.AllowEditing = False
                col.AllowDragging = False
                col.AllowResizing = True
                col.AllowSorting = False
            Next

            Me.Height = 376

            .EndUpdate()
            .Refresh()
        End With


    End Sub
	
	''' <summary>
	''' After load, every resize refills the grid through FullListWithRows.
	''' </summary>
	Private Sub FlxGrd_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlxGrd.Resize
		If Not bInitForm Then
			FullListWithRows(FlxGrd)
		End If
	End Sub
	
	''' <summary>
	''' Focus and the default-button snap go to the connect button when it is enabled, otherwise to
	''' cancel.
	''' </summary>
	Private Sub frmConnect_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		If cmdChangeConnection.Enabled Then
			cmdChangeConnection.Select()
			SnapToDefaultButton(cmdChangeConnection)
		Else
			cmdCancel.Select()
			SnapToDefaultButton(cmdCancel)
		End If
	End Sub
	
	Private Sub FlxGrd_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrd.DoubleClick
		' Row > 0 excludes the header, and the UserData check excludes rows without a node.
		If cmdChangeConnection.Enabled And FlxGrd.Row > 0 Then
			If FlxGrd.Rows.Item(FlxGrd.Row).UserData IsNot Nothing Then
				ChangeConnection()
			End If
		End If
	End Sub
	
	Private Sub FlxGrd_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlxGrd.BeforeMouseDown
		Dim Zeile As Integer
		
		' HitTest gives a row below 1 for the header or outside any row; clicks on data rows
		' without a node are cancelled so they cannot be selected.
		Zeile = FlxGrd.HitTest(e.X, e.Y).Row
		'UPGRADE_WARNING: Couldn't resolve default property of object FlxGrd.Rows().UserData. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
		If Zeile > 0 AndAlso FlxGrd.Rows.Item(Zeile).UserData Is Nothing Then
			e.Cancel = True
		End If
	End Sub
	
	Private Sub FlxGrd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FlxGrd.KeyUp
		' KeyUp fires after the selection has moved, so CheckSel sees the new row; Enter connects
		' only if CheckSel leaves the button enabled.
		If e.KeyCode = System.Windows.Forms.Keys.Up Or e.KeyCode = System.Windows.Forms.Keys.Down Then
			CheckSel()
		ElseIf e.KeyCode = System.Windows.Forms.Keys.Enter Then 
			CheckSel()
			If cmdChangeConnection.Enabled Then
				ChangeConnection()
			End If
		End If
	End Sub
	
	''' <summary>
	''' Vetoes moving the selection onto an existing data row that has no node; the range check
	''' keeps the UserData lookup within the rows.
	''' </summary>
	Private Sub FlxGrd_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxGrd.BeforeRowColChange
		If Not bInitForm Then
			If e.NewRange.r1 > 0 And e.NewRange.r1 < FlxGrd.Rows.Count Then
				'UPGRADE_WARNING: Couldn't resolve default property of object FlxGrd.Rows().UserData. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
				If FlxGrd.Rows.Item(e.NewRange.r1).UserData Is Nothing Then
					e.Cancel = True
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Saves the position under the same key that Load reads it from.
	''' </summary>
	Private Sub frmConnect_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
		IniSavePos(Me, "CanConnect")
	End Sub

    Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' The help file is assigned again each time the form becomes visible, so the value
            ' current at that moment is used.
            HelpProvider1.HelpNamespace = sHelpFile
        End If
    End Sub
End Class
