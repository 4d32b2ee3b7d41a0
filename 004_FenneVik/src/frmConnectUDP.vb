' Lists the UDP devices found on the network in a C1FlexGrid, gives each one a connection status,
' and lets the user pick one to connect to. On load, RegisterUDPDevices rebuilds the grid from
' sUDPNodes. Each row stores its node index in UserData, and each status goes into wUDPStatus
' under that index. SetLanguageText then fills captions and status texts, SetStyleflxGrid applies
' the look, and CheckSel enables the connect button. Rescan runs discovery again and repeats this
' sequence. ChangeConnection writes the chosen node into the shared connection globals and sets
' wGlobalReturnValue to 1, or to 0 when no reconnect is needed, then closes the form.
Option Strict Off
Option Explicit On


Imports C1.Win.C1FlexGrid
Friend Class frmConnectUDP
	Inherits System.Windows.Forms.Form

    Dim visualControls() As String = New String() {"components", "ToolTipMain", "cmdChangeConnection", "cmdCancel", "cmdRescan", "fraButtons", "_lvwUDPDevices_ColumnHeader_1", "_lvwUDPDevices_ColumnHeader_2", "_lvwUDPDevices_ColumnHeader_3", "_lvwUDPDevices_ColumnHeader_4", "_lvwUDPDevices_ColumnHeader_5", "_lvwUDPDevices_ColumnHeader_6", "lvwUDPDevices", "listViewHelper1"}

	Private bFormResizeActiv As Boolean = False
	''' <summary>
	''' True only while Load runs; FlxGrd_Resize and FlxGrd_BeforeRowColChange skip their work while
	''' it is set, so the grid can be built and resized without those handlers interfering.
	''' </summary>
	Private bInitForm As Boolean
	''' <summary>
	''' Per-node status set in RegisterUDPDevices and turned into a language text in both
	''' RegisterUDPDevices and SetLanguageText; NotAvail_AlreadyCon_me is used when the node reports
	''' a connection on a nonzero port other than lUDPLocalPort.
	''' </summary>
	Public Enum eUDPStatus
		Available = 0
		SubnetMaskErr
		NotAvail_AlreadyCon_me
		AlreadyCon_me
		NotAvail_AlreadyCon_another
		NotAvail_NoAccess
	End Enum
	''' <summary>
	''' Indexed by node number in sUDPNodes, not by grid row; rows reach it through the node index
	''' kept in their UserData.
	''' </summary>
	Private wUDPStatus() As eUDPStatus

    ''' <summary>
    ''' RegisterUDPDevices must come first, because SetLanguageText looks columns up by name and
    ''' reads wUDPStatus for every row that RegisterUDPDevices created.
    ''' </summary>
    Private Sub frmConnectUDP_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        bInitForm = True

        ' Reset so that closing through Cancel or the window leaves the caller a return value of
        ' 0.
        wGlobalReturnValue = 0

		' markiert das Form als focusbehaftet im Monitor
		FormInMonitor(Me)
		' alle UDP Knoten am Netzwerk ermitteln
		RegisterUDPDevices()

		' Setzt alle Texte aus der Sprachdatei
        SetLanguageText()
        ' Setzt die Listview Eigenschaften nach Standard
		SetStyleflxGrid()
		' prüft ob DUER im ListView selektiert ist
		CheckSel()
		' passt das Listview an die aktuelle Nodes an
		frmConnectUDP_Resize(Me, New System.EventArgs())
		' Cleared only after the explicit resize call, so the grid resize triggered during setup
		' did not run FullListWithRows.
		bInitForm = False
    End Sub

	''' <summary>
	''' Sets button, window and column captions, colours each device row by availability, rewrites
	''' its status text from wUDPStatus, autosizes, and then widens the form to fit all columns. It
	''' also runs after a rescan, because RegisterUDPDevices recreates the columns without captions.
	''' </summary>
	Sub SetLanguageText()
		Dim xFontStyle As FontStyle = FontStyle.Regular
		Dim sStatus As String = ""

		Try
			SetFormFont(Me, "")

			' ''''' Buttons '''''
			cmdChangeConnection.Text = sLanguage(735)
			cmdCancel.Text = sLanguage(168)
			cmdRescan.Text = sLanguage(736)

			' Setzt den Windows Capture
			Me.Text = sLanguage(1402)

			' Setzt die Kopfzeilen für alle Spalten des Listview bzw. des Flexgrid
			xFontStyle = GetFontStyle(sFont.bBold, sFont.bItalic, False, False)

			With FlxGrd
                .BeginUpdate()
                .Font = New System.Drawing.Font(sFont.sName, CSng(sFont.wSize), xFontStyle, GraphicsUnit.Point)

                .Cols("kDeviceTyp").Caption = sLanguage(266)   ' Device Typ
                .Cols("kIP").Caption = sLanguage(1445)         ' IP Adresse
                .Cols("kStatus").Caption = sLanguage(277)      ' Status
                .Cols("kSW").Caption = sLanguage(267)          ' Software Ind
                ' The serial columns exist only when some node has a nonzero fSerialDate, so this
                ' check skips them when RegisterUDPDevices did not add them.
                If Not .Cols("kSerialDate") Is Nothing Then
                    .Cols("kSerialDate").Caption = sLanguage(684)  ' Serial Date
                    .Cols("kSerialNum").Caption = sLanguage(685)   ' SerialNum
                End If
                ' Farbe für DUER setzten
                Dim Normal As CellStyle = FlxGrd.Styles.Add("Normal")
                Normal.ForeColor = System.Drawing.SystemColors.WindowText
                Dim Disabled As CellStyle = FlxGrd.Styles.Add("Disabled")
                Disabled.ForeColor = System.Drawing.SystemColors.GrayText

                Dim i As Integer
                Dim wNodeNr As Integer
                ' Starts at 1 to skip the fixed header row; rows without UserData, such as rows
                ' emptied by a rescan that found nothing, are left untouched.
                For i = 1 To FlxGrd.Rows.Count - 1
                    If Not FlxGrd.Rows(i).UserData Is Nothing Then
                        wNodeNr = FlxGrd.Rows(i).UserData
                        If sUDPNodes(wNodeNr).bNodeAvailable = True Then
                            CType(.Rows(i), RowCol).Style = Normal
                        Else
                            CType(.Rows(i), RowCol).Style = Disabled
                        End If

                        ' Uses the same status-to-text mapping as RegisterUDPDevices, so the text
                        ' follows the current language file.
                        Select Case wUDPStatus(wNodeNr)
                            Case eUDPStatus.SubnetMaskErr
                                sStatus = sLanguage(1457)
                            Case eUDPStatus.Available
                                sStatus = sLanguage(734)
                            Case eUDPStatus.NotAvail_AlreadyCon_me
                                sStatus = sLanguage(1548)
                            Case eUDPStatus.AlreadyCon_me
                                sStatus = sLanguage(1451)
                            Case eUDPStatus.NotAvail_AlreadyCon_another
                                sStatus = sLanguage(1549)
                            Case eUDPStatus.NotAvail_NoAccess
                                sStatus = sLanguage(1248)
                        End Select
                        FlxGrd.Item(i, "kStatus") = sStatus
                    End If
                Next i
                .AutoSizeCols()
                .AutoSizeRows()
                .EndUpdate()
                .Refresh()

                ' Fomsbreite anpassen
                Dim lFormWidth As Integer = 0
                Dim thisCol As Column
                ' The form width is the sum of all column display widths plus 20; for example,
                ' columns of 100, 120, 90 and 80 give a width of 410.
                For Each thisCol In .Cols
                    lFormWidth = lFormWidth + thisCol.WidthDisplay
                Next
                Width = lFormWidth + 20
            End With

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        End Try


	End Sub

	''' <summary>
	''' Closes without touching the connection; wGlobalReturnValue keeps the 0 set in Load.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Dim iReturncode As Integer
		iReturncode = 0
		Me.Close()
	End Sub

	Private Sub cmdChangeConnection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdChangeConnection.Click
		ChangeConnection()
	End Sub

	Private Sub cmdRescan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRescan.Click
		' Refreshes the node list and grid first; captions and styles must then be applied again
		' because the columns were recreated.
		RescanUDPConnection()
		SetLanguageText()
		SetStyleflxGrid()
		FullListWithRows(FlxGrd)
	End Sub

    ''' <summary>
    ''' Fills the client area with the grid above the button frame and centres the frame
    ''' horizontally below it; nothing is done while minimized.
    ''' </summary>
    Private Sub frmConnectUDP_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then
            FlxGrd.Width = Me.ClientSize.Width
            ' Listview links oben setzen

            FlxGrd.Height = Me.ClientSize.Height - fraButtons.Height


            ' Buttonbereich rechts unten setzen
            fraButtons.Top = FlxGrd.Height
            fraButtons.Left = (Me.Width - fraButtons.Width) / 2
        End If
    End Sub

	''' <summary>
	''' Runs node discovery behind a waiting window, using the remote variant when bUDPComm_Remote
	''' is set. If any nodes are found the grid is rebuilt; otherwise it is emptied and a message is
	''' shown.
	''' </summary>
	Private Sub RescanUDPConnection()

		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		If bUDPComm_Remote = True Then
			ShowWaitingWindow(eWaitingRoutine.eGetRemoteUDPNodes, sLanguage(713), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
		Else
			ShowWaitingWindow(eWaitingRoutine.eGetUDPNodes, sLanguage(713), sLanguage(73), eWaitingType.eMsgOnly, Nothing)
		End If
		Me.Cursor = System.Windows.Forms.Cursors.Default


		If wUDPNodeCount > 0 Then
			RegisterUDPDevices()
			CheckSel()
		Else
			' alle Einträge des Grids löschen
			With FlxGrd
				.BeginUpdate()
                ' Clearing starts at row 1, so the header row and its captions survive; the data
                ' rows keep existing but lose their content and UserData.
                .Clear(ClearFlags.All, 1, 0, .Rows.Count - 1, .Cols.Count - 1)
				.EndUpdate()
			End With
			' With no device rows the connect button is disabled; the mouse and row-change
			' handlers also block selecting the emptied rows.
			cmdChangeConnection.Enabled = False

			' The form is disabled while the message box is open, so the grid and buttons cannot
			' be used until it is dismissed.
			Me.Enabled = False    ' Form sperren
			NORROLIXMsgBox(sLanguage(714), 48, sLanguage(713), -1)
			Me.Enabled = True    ' Form entsperren
		End If

	End Sub


	Private Sub frmConnectUDP_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		GlobalKeyHandler(eventArgs, Me)
	End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. Setting the counts to one column and one fixed header row
    ''' discards all earlier rows and columns. It then adds the four base columns, adds the two
    ''' serial columns if any node has a serial date, and adds one row per distinct device.
    ''' </summary>
    Private Sub RegisterUDPDevices()
        Dim wNodeNr, wRegisterFor As Integer
        Dim lTmpHardwTyp As Integer
        Dim vItem As System.Windows.Forms.ListViewItem
        Dim sDevice As SystemPropertyStruct
        Dim xTmpVersion As VersionStruct = New VersionStruct
        Dim sTmp_Link As String = ""
        Dim sStatus As String = ""

        Try
            vItem = Nothing
            Dim bRegisterDevice() As String
            With FlxGrd
                ' DataGridView löschen 
                .Cols.Count = 1
                .Cols.Fixed = 0
                .Rows.Fixed = 1
                .Rows.Count = 1
                ' Spalte kürzel anlegen wenn die Textart auf AC_Keine steht
                .Cols(.Cols.Count - 1).Name = "kDeviceTyp"
                CType(.Cols("kDeviceTyp"), RowCol).TextAlignFixed = TextAlignEnum.LeftCenter
                CType(.Cols("kDeviceTyp"), RowCol).TextAlign = TextAlignEnum.LeftCenter

                ' Spalte für IP
                .Cols.Add()
                .Cols(.Cols.Count - 1).Name = "kIP"
                CType(.Cols("kIP"), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
                CType(.Cols("kIP"), RowCol).TextAlign = TextAlignEnum.CenterCenter

                ' Spalte für Status anlegen
                .Cols.Add()
                .Cols(.Cols.Count - 1).Name = "kStatus"
                CType(.Cols("kStatus"), RowCol).TextAlignFixed = TextAlignEnum.CenterCenter
                CType(.Cols("kStatus"), RowCol).TextAlign = TextAlignEnum.CenterCenter

                ' Spalte für Software indexanlegen
                .Cols.Add()
                .Cols(.Cols.Count - 1).Name = "kSW"
                CType(.Cols("kSW"), RowCol).TextAlignFixed = TextAlignEnum.RightCenter
                CType(.Cols("kSW"), RowCol).TextAlign = TextAlignEnum.RightCenter

                ' wenn Seriendaten vorhanden, dann drei weitere Spalten hinzufügen
                For wNodeNr = 0 To wUDPNodeCount - 1
                    If sUDPNodes(wNodeNr).fSerialDate <> 0 Then
                        ' Spalte für Seriendatum anlegen
                        .Cols.Add()
                        .Cols(.Cols.Count - 1).Name = "kSerialDate"
                        CType(.Cols("kSerialDate"), RowCol).TextAlignFixed = TextAlignEnum.RightCenter
                        CType(.Cols("kSerialDate"), RowCol).TextAlign = TextAlignEnum.RightCenter

                        ' Spalte für SerialNum anlegen, darf nun bereits drei Stellen haben
                        .Cols.Add()
                        .Cols(.Cols.Count - 1).Name = "kSerialNum"
                        CType(.Cols("kSerialNum"), RowCol).TextAlignFixed = TextAlignEnum.RightCenter
                        CType(.Cols("kSerialNum"), RowCol).TextAlign = TextAlignEnum.RightCenter
                        Exit For
                    End If
                Next wNodeNr

                ' Dimension von Aarray zum feststellen ob Detektor schon erfasst wurde anpassen
                ReDim bRegisterDevice(0)

                wRegisterFor = 0

                ' UDP Knoten aus interne Liste durchschauen 
                ReDim wUDPStatus(wUDPNodeCount - 1)

                For wNodeNr = 0 To wUDPNodeCount - 1
                    If sUDPNodes(wNodeNr).sAdapterIP <> "" And sUDPNodes(wNodeNr).sAdapterIP <> "0.0.0.0" Then
                        ' prüft ob dieser Detector schon registiriet ist
                        sTmp_Link = "x" & sUDPNodes(wNodeNr).sDeviceIP & sUDPNodes(wNodeNr).lHardwareTyp & sUDPNodes(wNodeNr).sAdapterIP
                        If Not bRegisterDevice.Contains(sTmp_Link) Then
                            ' wenn noch nicht, dann eintragen 
                            ' Rows Array für eine Zeile erweitern
                            .Rows.Count += 1
                            wRegisterFor = .Rows.Count - 1

                            'Device noch nicht in Device Liste genommen
                            xTmpVersion.lHardwareTyp = sUDPNodes(wNodeNr).lHardwareTyp
                            ' Packs customer, variant and change index into one number. For
                            ' customer 12, variant 3 and change 7 the narrow form gives 12000 +
                            ' 300 + 7 = 12307. A variant above 9 would reach into the thousands
                            ' digit (variant 12 gives 1200), and so would a customer above 65, so
                            ' those cases use factor 10000 and pass True to GetSystemProperties
                            ' instead.
                            If sUDPNodes(wNodeNr).lCustomer > 65 Or sUDPNodes(wNodeNr).lVariant > 9 Then
                                ' Prüfverteilung, für eine größere Integerzahl
                                xTmpVersion.lSoftware = sUDPNodes(wNodeNr).lCustomer * 10000 + sUDPNodes(wNodeNr).lVariant * 100 + sUDPNodes(wNodeNr).lChangeIndex
                                sDevice = GetSystemProperties(xTmpVersion, True)
                            Else
                                xTmpVersion.lSoftware = sUDPNodes(wNodeNr).lCustomer * 1000 + sUDPNodes(wNodeNr).lVariant * 100 + sUDPNodes(wNodeNr).lChangeIndex
                                sDevice = GetSystemProperties(xTmpVersion, False)
                            End If
                            FlxGrd.Item(wRegisterFor, "kDeviceTyp") = sDevice.sSystemName

                            ReDim Preserve bRegisterDevice(UBound(bRegisterDevice) + 1)
                            bRegisterDevice(UBound(bRegisterDevice)) = sTmp_Link
                            ' Nodenummer soll im Aufzählungsfeld mit anzeigen

                            CType(.Rows(wRegisterFor), RowCol).UserData = wNodeNr
                            FlxGrd.Item(wRegisterFor, "kIP") = sUDPNodes(wNodeNr).sDeviceIP

                            ' A failed connection check wins. Otherwise state 0 means available,
                            ' and state 1 means connected to this host, which counts as
                            ' unavailable when it uses a nonzero port different from
                            ' lUDPLocalPort. Any other state means another host holds the device.
                            If Not sUDPNodes(wNodeNr).bConnectionPossible Then
                                sStatus = sLanguage(1457)
                                sUDPNodes(wNodeNr).bNodeAvailable = False
                                wUDPStatus(wNodeNr) = eUDPStatus.SubnetMaskErr
                            Else
                                If sUDPNodes(wNodeNr).lConnectState = 0 Then
                                    sStatus = sLanguage(734)
                                    sUDPNodes(wNodeNr).bNodeAvailable = True
                                    wUDPStatus(wNodeNr) = eUDPStatus.Available
                                ElseIf sUDPNodes(wNodeNr).lConnectState = 1 Then
                                    If sUDPNodes(wNodeNr).lPortNo <> 0 And sUDPNodes(wNodeNr).lPortNo <> lUDPLocalPort Then
                                        ' Device belastet einen anderen Host im selber Netzwerk
                                        sStatus = sLanguage(1548)
                                        sUDPNodes(wNodeNr).bNodeAvailable = False
                                        wUDPStatus(wNodeNr) = eUDPStatus.NotAvail_AlreadyCon_me
                                    Else
                                        ' bereits mit diesem Detektor verbunden
                                        sStatus = sLanguage(1451)
                                        sUDPNodes(wNodeNr).bNodeAvailable = True
                                        wUDPStatus(wNodeNr) = eUDPStatus.AlreadyCon_me
                                    End If
                                Else
                                    ' Anderes Gerät ist mit dem Detektor bereits verbunden
                                    sStatus = sLanguage(1549)
                                    sUDPNodes(wNodeNr).bNodeAvailable = False
                                    wUDPStatus(wNodeNr) = eUDPStatus.NotAvail_AlreadyCon_another
                                End If

                            End If

                            ' Runs only for states 0 and 1, and a failed version check overrides
                            ' the status chosen above with NotAvail_NoAccess, including
                            ' SubnetMaskErr.
                            If sUDPNodes(wNodeNr).lConnectState <= 1 Then
                                Dim iDummy As Integer = 0
                                If Not GetAllowedVersion(sDevice, True, False, iDummy, True) Then
                                    sUDPNodes(wNodeNr).bNodeAvailable = False
                                    wUDPStatus(wNodeNr) = eUDPStatus.NotAvail_NoAccess
                                    sStatus = sLanguage(1248)
                                End If
                            End If
                            FlxGrd.Item(wRegisterFor, "kStatus") = sStatus
                            FlxGrd.Item(wRegisterFor, "kSW") = sDevice.sSoftwareVersionName
                            If sUDPNodes(wNodeNr).fSerialDate <> 0 Then
                                ' The custom format "## ##" fills digits from the right and
                                ' inserts a space, so 2107 is shown as "21 07".
                                FlxGrd.Item(wRegisterFor, "kSerialDate") = sUDPNodes(wNodeNr).fSerialDate.ToString("## ##")
                                If sUDPNodes(wNodeNr).fSerialNumber <> 0 Then
                                    FlxGrd.Item(wRegisterFor, "kSerialNum") = sUDPNodes(wNodeNr).fSerialNumber
                                Else
                                    FlxGrd.Item(wRegisterFor, "kSerialNum") = ""
                                End If
                            End If
                        End If
                    End If

                Next wNodeNr

                ' Detektorliste Sortiert ausgeben
                .Sort(SortFlags.Ascending, 0, 1)
                ' Selects the first data row by default; the loop then moves the selection to the
                ' last row whose node is already connected to this host.
                .Row = 1
                For wNodeNr = 1 To .Rows.Count - 1
                    ' Selektiere Nodenr raussuchen falls vorhanden
                    lTmpHardwTyp = CType(.Rows(wNodeNr), RowCol).UserData
                    If wUDPStatus(lTmpHardwTyp) = eUDPStatus.AlreadyCon_me Then
                        .Row = wNodeNr
                    End If
                Next
            End With

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' After initialisation, every grid resize recalculates the row and column fill through
    ''' FullListWithRows.
    ''' </summary>
    Private Sub FlxGrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrd.Resize
        Dim fg As C1FlexGrid = CType(sender, C1FlexGrid)

        ' Spaltenbreiten anpassen
        If Not bInitForm Then
            FullListWithRows(fg)
        End If

    End Sub

    ''' <summary>
    ''' Sets the minimum form size after the first display. wFixedWidth ends up holding only the
    ''' last column's width, so with columns of 100, 120, 90 and 80 the minimum width is 390 + 80 =
    ''' 470. The minimum height is half the current grid height.
    ''' </summary>
    Private Sub frmConnectUDP_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Startposition für das bestehende Fenster ermitteln
        ' neue Fensterbreite festlegen je nach dem was größer ist

        Dim wlistViewWidth As Integer
        Dim wFixedWidth As Integer
        For Each thisCol As Column In FlxGrd.Cols
            wFixedWidth = 0
            ' nicht fixe Spalten werden separat geführt
            ' wenn spätere Zeichenkette länger als Hardwarename
            wlistViewWidth = wlistViewWidth + thisCol.WidthDisplay
            wFixedWidth = thisCol.WidthDisplay
        Next
        ' fixe und nicht fixe addiert = Gesamtlänge
        Dim wMinFormWidth As Integer
        wMinFormWidth = wlistViewWidth + wFixedWidth

        ' Minimum Size vom Form festgelegen
        ' Das Form nie höher als die Hälfte des Bildschirms anzeigen und breite festlegen
        Me.MinimumSize = New System.Drawing.Size(wlistViewWidth + wFixedWidth, CInt(FlxGrd.Height / 2))
    End Sub

	''' <summary>
	''' Reads the node from the current row's UserData. If the program is already online to the same
	''' IP and hardware type, it returns 0. Otherwise a running connection must first be allowed to
	''' stop and then be stopped; if either step refuses, the form stays open unchanged. Only then
	''' are the node's type and IPs written to the globals, with a return value of 1.
	''' </summary>
	Sub ChangeConnection()
		Dim wNodeNr As Integer

		' Callers reach this only when the connect button is enabled or the current row has
		' UserData, so the cast finds a node index.
		wNodeNr = FlxGrd.Rows(FlxGrd.Row).UserData

		If bOnline = True And sUDPNodes(wNodeNr).sDeviceIP = sUDPRemoteIP And sUDPNodes(wNodeNr).lHardwareTyp = lUDPDeviceType Then
			' keine Neuverbindung notwendig
			wGlobalReturnValue = 0
			' Dialogform abbrechen
		Else
			' wenn online dann fragen ob weiter
			' wenn bereits online muss Kommunikation gestoppt werden wenn auf diesen Rechner
			If bOnline = True Then
				If RecordsStopAllow() = False Then
					Exit Sub
				End If
			End If

			If bOnline = True Then
				If Not StopCommunication(False, False) Then
					Exit Sub
				End If
			End If

			lUDPDeviceType = sUDPNodes(wNodeNr).lHardwareTyp
			sUDPRemoteIP = sUDPNodes(wNodeNr).sDeviceIP
			sUDPLocalIP = sUDPNodes(wNodeNr).sAdapterIP

			' Return für Default View setzen
			wGlobalReturnValue = 1
		End If

		Me.Close()
	End Sub

    Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)

    End Sub

    ''' <summary>
    ''' Configures the grid for read-only, whole-row selection and resets editing, dragging and
    ''' sorting on every column. It must run after the columns exist, which is why Load and Rescan
    ''' call it after RegisterUDPDevices.
    ''' </summary>
    Private Sub SetStyleflxGrid()

		With FlxGrd
			.BeginUpdate()

			' Selektion aufheben 
			.Rows(0).Selected = False

			' Einstellungen für die Columns
			.Cols.MinSize = 50
			.ShowSortPosition = ShowSortPositionEnum.None
			.KeyActionEnter = KeyActionEnum.None
			.SelectionMode = SelectionModeEnum.Row
			.FocusRect = FocusRectEnum.None

			' Allgemeine Einstellungen 
            .Styles("Fixed").BackColor = Color.AliceBlue
            .Styles("Fixed").ForeColor = Color.Black
			.Styles.Focus.BackColor = .Styles.Highlight.BackColor

			' Kopfzeilenfarbe und Außenkante
			.Styles.Fixed.Border.Color = .Styles.Normal.Border.Color

			' Hellblaue Spalte sollte den Bereich ohne Grid ausmalen
			.Styles.EmptyArea.Border.Style = .Styles.Normal.Border.Style
			.Styles.EmptyArea.Border.Width = .Styles.Normal.Border.Width
			.Styles.EmptyArea.Border.Color = .Styles.Normal.Border.Color
			.Styles.EmptyArea.Border.Direction = .Styles.Normal.Border.Direction
			' Gives the area beyond the last row the same border and background as normal cells.
			.Styles.EmptyArea.BackColor = .Styles.Normal.BackColor

			' die letzte Spalte soll ausgefüllt werden
			.ExtendLastCol = True

			' einstellungen für alle Spalten 
			Dim columnX As C1.Win.C1FlexGrid.Column
			For Each columnX In .Cols
				columnX.AllowEditing = False
				columnX.AllowDragging = False
				columnX.AllowResizing = True
				columnX.AllowSorting = False
			Next

			' Fixing the height raises the form's Resize event, which lays out the grid and the
			' button frame again.
			Me.Height = 376 ' festes Fensterformat

			.Refresh()
			.EndUpdate()
		End With
	End Sub

	Private Sub FlxGrd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrd.Click
		CheckSel()
	End Sub

	''' <summary>
	''' Enables the connect button only when the current row holds a node index and that node is
	''' marked available; the header row and emptied rows disable it.
	''' </summary>
	Private Sub CheckSel()
		Try
			If Not FlxGrd.Rows(FlxGrd.Row).UserData Is Nothing Then
				Dim index As Integer = FlxGrd.Rows(FlxGrd.Row).UserData
				cmdChangeConnection.Enabled = sUDPNodes(index).bNodeAvailable
			Else
				cmdChangeConnection.Enabled = False
			End If
		Catch ex As Exception
			System.Windows.Forms.MessageBox.Show(ex.ToString)
		End Try
    End Sub

    Private Sub FlxGrd_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FlxGrd.DoubleClick
        ' doppelte Meldung vermeiden
        If cmdChangeConnection.Enabled And FlxGrd.Row > 0 AndAlso Not FlxGrd.Rows(FlxGrd.Row).UserData Is Nothing Then
            ChangeConnection()
        End If
    End Sub

	Private Sub FlxGrd_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles FlxGrd.BeforeMouseDown
		' Mouse clicks on data rows without UserData are cancelled, so the selection cannot land
		' on rows emptied by a failed rescan.
		Dim Row As Integer = FlxGrd.HitTest(e.X, e.Y).Row
		If Row > 0 AndAlso FlxGrd.Rows(Row).UserData Is Nothing Then
			e.Cancel = True
		End If
	End Sub

	Private Sub FlxGrd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FlxGrd.KeyUp
		' The arrow keys have already moved the current row when KeyUp fires, so the button state
		' is checked again for the new row.
		If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
			CheckSel()
		ElseIf e.KeyCode = Keys.Enter Then
			If cmdChangeConnection.Enabled And FlxGrd.Row > 0 AndAlso Not FlxGrd.Rows(FlxGrd.Row).UserData Is Nothing Then
				ChangeConnection()
			End If
		End If
	End Sub

	Private Sub FlxGrd_BeforeRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles FlxGrd.BeforeRowColChange
		' Blocks keyboard or programmatic moves onto rows without UserData; the bounds check
		' prevents indexing past the last row, and nothing is blocked during initialisation.
		If Not bInitForm Then
			If e.NewRange.r1 > 0 And e.NewRange.r1 < FlxGrd.Rows.Count Then
				If FlxGrd.Rows(e.NewRange.r1).UserData Is Nothing Then
					e.Cancel = True
				End If
			End If
		End If
	End Sub
End Class
