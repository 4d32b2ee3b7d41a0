' Fills a session-information form with localized captions, dongle access rights read from
' Hardlock, shortened file paths, CAN bit timing decoded from a packed baud word and a five-row
' list of CAN nodes. Every connection status change handled here refreshes the form through
' ShowSessionInfo. CheckCanDevices encodes each node into the shared string sCanDevices as
' comma-separated fields ending in ";", and ShowCanDevices parses that same string back into list
' rows. The oPopUp context menu is shared by the config and PP file labels: its Opened handler
' sets the caption for the clicked label, and MenuFile_Click opens the file belonging to that
' label. Printing renders a report with communication timeouts switched off and then shows it in
' frmPrint.
Imports System.IO

Partial Friend Class frmSessionInfo
	Inherits System.Windows.Forms.Form

	Public Sub SetLanguageText()
		Dim sLHeaderText As String = ""

		Try
			SetFormFont(Me, "")
			Me.Text = sLanguage(is1047_Info)

			cmdClose.Text = sLanguage(168)
			cmdPrint.Text = sLanguage(is157_Print)

			sLHeaderText = "FenneVik"
			' The header suffix depends on wDefComm: 1 gives the HDU text, 5 gives CAN-Wrap, and 6
			' gives one of two LAN texts depending on bUDPComm_Remote. Any other value, including
			' 0, gives the demo text.
			Select Case wDefComm
				Case 1
					sLHeaderText = sLHeaderText & "/ " & sLanguage(is1955_HDU)
				Case 5
					sLHeaderText = sLHeaderText & "/ CAN-Wrap"
				Case 6
					If bUDPComm_Remote Then
						sLHeaderText = sLHeaderText & " / " & sLanguage(is895_Lan)
					Else
						sLHeaderText = sLHeaderText & "/ " & sLanguage(is1954_Lan)
					End If
				Case Else
					sLHeaderText = sLHeaderText & " / " & sLanguage(is877_Demo)
			End Select

			fraInfo(0).Text = sLHeaderText
			' Building the new font from the frame's current font keeps its family and size and
			' changes only the style, so each frame needs its own call.
			fraInfo(0).Font = New Drawing.Font(fraInfo(0).Font, Drawing.FontStyle.Bold)

			lblVersion.Text = sLanguage(is139_Version)
			lblDate.Text = sLanguage(is140_Date)
			lblIdentifier.Text = sLanguage(is339_Identifier)
			lblState.Text = sLanguage(is1050_State)

			fraInfo(2).Text = sLanguage(is152_Access)
			fraInfo(2).Font = New Drawing.Font(fraInfo(2).Font, Drawing.FontStyle.Bold)
			lblPort.Text = sLanguage(is152_Access) & sLanguage(is254_Port) & ":"
			lblBaudrate.Text = sLanguage(is578_Baudrate) & ":"

			fraInfo(1).Text = sLanguage(is303_Sevsys)
			fraInfo(1).Font = New Drawing.Font(fraInfo(1).Font, Drawing.FontStyle.Bold)
			lblGovSystem.Text = sLanguage(is266_GovSystem) & ":"
			lblHardVersion.Text = sLanguage(is268_HardwareVersion) & ":"
			lblSoftVersion.Text = sLanguage(is267_SoftwareVersion) & ":"
			lblUserSoftVersion.Text = sLanguage(is323_UserSoftwareVersion) & ":"
			lblBootSoftVersion.Text = sLanguage(is615_BootSoftwareVersion) & ":"

			fraInfo(3).Text = sLanguage(is3_Files)
			fraInfo(3).Font = New Drawing.Font(fraInfo(3).Font, Drawing.FontStyle.Bold)
			lblConfigFile.Text = sLanguage(is1049_JobConfigFile)
			lblDateSet.Text = sLanguage(is1048_JobDataSet)
			lblPPFile.Text = "_pp-" & sLanguage(is28_PPFile) & ":"

			' Without a dongle, the license frame and expiry caption show the validity texts. With
			' a dongle they show the actual-time-set text instead.
			If bNoDongle Then
				fraInfo(4).Text = sLanguage(is340_Lic)
				lblExpiryDate.Text = sLanguage(is342_ValidTo)
			Else
				fraInfo(4).Text = sLanguage(is839_Lic)
				lblExpiryDate.Text = sLanguage(is763_ActualTimeSet)
			End If

			fraInfo(4).Font = New Drawing.Font(fraInfo(4).Font, Drawing.FontStyle.Bold)
			lblAccess(0).Font = New Drawing.Font(lblAccess(0).Font, Drawing.FontStyle.Bold)
			lblAccess(1).Font = New Drawing.Font(lblAccess(1).Font, Drawing.FontStyle.Bold)
            lblAccess(0).Text = sLanguage(is340_Lic)
            ' The " 1" suffix is added only when a second dongle is accessible, so a single
            ' license reads as plain text. The second label always ends in " 2".
            If bSecondDongleAccessAvailable Then
                lblAccess(0).Text &= " 1"
            End If
            lblAccess(1).Text = sLanguage(is340_Lic) & " 2"

            lblAllowedSWVersion(0).Text = sLanguage(is341_AllowedSwVersion) & ":"
			lblAllowedSWVersion(1).Text = sLanguage(is341_AllowedSwVersion) & ":"
			lblAllowedHWVersion(0).Text = sLanguage(is840_AllowedHwVersion) & ":"
			lblAllowedHWVersion(1).Text = sLanguage(is840_AllowedHwVersion) & ":"
			lblMaxLevel(0).Text = sLanguage(is342_ValidTo)
			lblMaxLevel(1).Text = sLanguage(is342_ValidTo)

			fraInfo(5).Font = New Drawing.Font(fraInfo(5).Font, Drawing.FontStyle.Bold)
			fraInfo(6).Font = New Drawing.Font(fraInfo(6).Font, Drawing.FontStyle.Bold)

			fraInfo(6).Text = sLanguage(is715_CanDevices)
			fraInfo(5).Text = sLanguage(is1051_CanParamBd)

			' Before CAN is initialized, the caption is the baudrate text up to its first period.
			' If the text has no period, Split returns it whole as slang(0).
			If bCannInit Then
				lblCanBaudCaption.Text = sLanguage(is833_CurrentBaudrate) & ":"
			Else
				Dim slang() As String
				slang = Split(sLanguage(is711_CanBaudrate), ".")
				lblCanBaudCaption.Text = slang(0)
			End If

			lblPCNodeNumber.Text = sLanguage(is819_PcCanNodeNumber) & ":"
			lblPrescaler.Text = sLanguage(is821_Prescaler) & ":"
			lblSJW.Text = sLanguage(is822_Sjw) & ":"
            lblSamplingMode.Text = sLanguage(is1052_SamplingMode) & ":"
            lblTimeSeg1.Text = sLanguage(is823_TimeSeg1) & ":"
			lblTimeSeg2.Text = sLanguage(is824_TimeSeg2) & ":"
			lblSample.Text = sLanguage(is825_Sample) & ":"

			With lvwShowCanDevices
				.Columns.Item(0).Text = sLanguage(is136_Type)
				.Columns.Item(1).Text = sLanguage(is254_Port)
				.Columns.Item(2).Text = sLanguage(is277_Info)
			End With

            cmdFilesInClipboard.Text = sLanguage(is1807_FilesInClipboard)

            lblPPSNumber.Text = sLanguage(is686_PpsNumber)
            ' remove comment if existing
            lblSerialNumber.Text = If(sLanguage(is684_SerialNumber).IndexOf("(") > -1, sLanguage(is684_SerialNumber).Remove(sLanguage(is684_SerialNumber).IndexOf("(")), sLanguage(is684_SerialNumber)) & " - " & sLanguage(is685_SerialNumber_HW)
            ' IndexOf returns -1 when there is no "(", so the text is kept whole. Otherwise Remove
            ' keeps only the characters before the parenthesis, including any trailing space.
            lblBoardNumber.Text = If(sLanguage(is687_HardwareListNumber).IndexOf("(") > -1, sLanguage(is687_HardwareListNumber).Remove(sLanguage(is687_HardwareListNumber).IndexOf("(")), sLanguage(is687_HardwareListNumber))
        Catch ex As Exception
			' An exception stops the caption setup, so every control after the failing line keeps
			' its previous text.
			MessageBox.Show(ex.ToString)
		End Try

	End Sub

	''' <summary>
	''' All five handled statuses refresh the form. Only going offline in the demo version also
	''' resizes it, and statuses not listed are ignored.
	''' </summary>
	Public Sub ConnectionStatusChange(ByVal eStatus As eCommStatus,
									  Optional ByVal lParamChangeNumber As Integer = 0,
									  Optional ByVal bParamChangeApply As Boolean = False)

		' Verbindungsstatus hat sich geändert
		Select Case eStatus
			Case eCommStatus.eChangeToOnline ' von offline auf online
				ShowSessionInfo()
			Case eCommStatus.eChangeToOffline ' von online auf offline
				ShowSessionInfo()

				If bDemoVersion Then
					ResizeForm()
				End If

			Case eCommStatus.eVersionChange ' Neue SPS Version geladen
				ShowSessionInfo()

			Case eCommStatus.eVersionChangeParamsLoaded ' Neue SPS Version und neue Parameter geladen
				ShowSessionInfo()

			Case eCommStatus.eParamsChanged ' Es wurde von der SPS ein Parameter eMeldung verändert
				ShowSessionInfo()

		End Select

	End Sub
	''' <summary>
	''' Zugriffsrechte aktualisieren
	''' </summary>
	Private Sub GetAccessRights(ByVal wMode As Short)
		Dim wAccess(3) As Integer
		Dim slang() As String
        Dim i As Integer
        Dim lst As ListBox = Nothing
        ' wMode must be 0 or 1. It selects the list box and is also the index into
        ' lblShowMaxLevel, lblShowSW and sHWAccess.
        If wMode = 0 Then lst = _lstShowHW_0
        If wMode = 1 Then lst = _lstShowHW_1

        lst.Items.Clear()
		lblShowMaxLevel(wMode).Text = CStr(Hardlock.GetMaxLevel(wMode))

		' A slot-0 customer mask of 0 means all software is allowed. Otherwise slot 0 is always
		' shown, and slots 1 and 2 are appended with seven spaces between them unless their mask
		' is 128.
		If Hardlock.GetCustomerMask(wMode, 0) = 0 Then
			lblShowSW(wMode).Text = sLanguage(is343_AllowAll)
		Else
			lblShowSW(wMode).Text = GetCustomerMaskInfo(Hardlock.GetCustomer(wMode, 0), Hardlock.GetCustomerMask(wMode, 0))
			If Hardlock.GetCustomerMask(wMode, 1) <> 128 Then lblShowSW(wMode).Text = lblShowSW(wMode).Text & Space(7) & GetCustomerMaskInfo(Hardlock.GetCustomer(wMode, 1), Hardlock.GetCustomerMask(wMode, 1))
			If Hardlock.GetCustomerMask(wMode, 2) <> 128 Then lblShowSW(wMode).Text = lblShowSW(wMode).Text & Space(7) & GetCustomerMaskInfo(Hardlock.GetCustomer(wMode, 2), Hardlock.GetCustomerMask(wMode, 2))
		End If

		For i = 0 To 3
			wAccess(i) = Hardlock.GetHwAccess(wMode, i)
		Next i

		' Any of the four NORROLIX flags shows a single allow-all entry. In that case
		' sHWAccess(wMode) is not updated.
		If bNORROLIXDevelopment Or bNORROLIXProduction Or bNORROLIXEmployee Or bNORROLIXRepresentative Then
            lst.Items.Add(" " & sLanguage(is343_AllowAll))
        Else
            ' sHWAccessList is read immediately after this call. It is split at carriage returns
            ' into one list line each and also stored per dongle in sHWAccess(wMode).
            GetHWAccessList(wAccess)
            slang = sHWAccessList.Split(Chr(13))
            sHWAccess(wMode) = sHWAccessList
            lst.Items.AddRange(slang)
        End If
    End Sub
    Private Sub ShowFileInfo()
		Dim sTmpText As String = ""

		' All three path labels take the width of frame 4 minus 50, so each shortening check below
		' compares against the same width.
		lblShowConfigFile.Width = fraInfo(4).Width - 50
		lblShowDateSet.Width = lblShowConfigFile.Width
		lblShowPPFile.Width = lblShowConfigFile.Width

		With lblShowConfigFile
			' The tooltip holds the full path while the label may show a shortened form. A missing
			' file clears the label text.
			If File.Exists(sOpenConfigFile) Then
				ToolTip1.SetToolTip(lblShowConfigFile, sOpenConfigFile)
				If TextWidth(sOpenConfigFile, Me) > .Width Then
					.Text = PathShorten(sOpenConfigFile, .Width)
				Else
					.Text = sOpenConfigFile
				End If
			Else
				.Text = ""
			End If
		End With

		If bDataSetFileOpen Then
			sTmpText = sFileDlg(eFileDlg.eLoadParam).sPath & sFileDlg(eFileDlg.eLoadParam).sFileName
			' The width test adds " *" to the text, so a data set path that would exactly fill the
			' label is still shortened.
			If TextWidth(sTmpText & " *", Me) > lblShowDateSet.Width Then
				lblShowDateSet.Text = PathShorten(sTmpText, lblShowDateSet.Width)
			Else
				lblShowDateSet.Text = sTmpText
			End If
			ToolTip1.SetToolTip(lblShowDateSet, sTmpText)
		Else
			lblShowDateSet.Text = ""
		End If

		With lblShowPPFile
			If File.Exists(sCurrentPPFile) Then
				ToolTip1.SetToolTip(lblShowPPFile, sCurrentPPFile)
				If TextWidth(sCurrentPPFile, Me) > .Width Then
					.Text = PathShorten(sCurrentPPFile, .Width)
				Else
					.Text = sCurrentPPFile
				End If
			Else
				.Text = ""
			End If
		End With
	End Sub

	Private Sub ShowBaudrate()
		Dim dSamplePoint As Double
		Dim dCanBaud As Double
		Dim wBitTiming1 As Short
		Dim wBitTiming2 As Short
		Dim wPrescaler As Short
		Dim wSjw As Short
		Dim wSample As Short

		' The baud word packs its fields into bit ranges: 0-3 prescaler, 4-6 SJW, 7 sample, 8-13
		' bit timing 1 and 14-15 bit timing 2. Dividing by a power of two, truncating with Int and
		' masking with And extracts each field. For example, 291 gives bit timing 1 = 1, bit
		' timing 2 = 0, sample = 0, prescaler = 3 and SJW = 2.
		wBitTiming1 = Int(lBaudField(wCanBaudRateIndex) / 256) And 63
		wBitTiming2 = Int(lBaudField(wCanBaudRateIndex) / 16384) And 3
		wSample = (Int(lBaudField(wCanBaudRateIndex) / 128) And 1)

		wPrescaler = lBaudField(wCanBaudRateIndex) And 15
		wSjw = (Int(lBaudField(wCanBaudRateIndex) / 16) And 7)

		' With the example values, the divisor is 2*2*(3+3+2) = 32, so 16000/32 = 500 kBaud and
		' the sample point is (3+2)/8*100 = 62.5. The divisor is never zero, because both factors
		' are at least 1 and 3.
		dCanBaud = 16000.0# / (2 * (wBitTiming1 + 1) * (3 + wPrescaler + wSjw))
		dSamplePoint = (wPrescaler + 2) / (3 + wPrescaler + wSjw) * 100

		lblBaudrateCan(0).Text = CStr(wBitTiming1)
		lblBaudrateCan(1).Text = CStr(wBitTiming2)
		lblBaudrateCan(3).Text = CStr(wPrescaler)
		lblBaudrateCan(4).Text = CStr(wSjw)
		' The label array order differs from the field order: index 2 shows the sample flag, and
		' indexes 3 and 4 show the prescaler and SJW.
		lblBaudrateCan(2).Text = CStr(wSample)
		lblCanBaud.Text = CStr(Int(dCanBaud)) & " kBaud"

        ' The backslash makes % a literal, so the value is not multiplied by 100. For example,
        ' 62.5 is shown as "62.50%".
        lblSamplePoint.Text = dSamplePoint.ToString("0.00\%")
        lblNodeNum.Text = CStr(wMyNodeNumber)
    End Sub

	Private Sub CheckCanDevices()
		Dim wNode As Short
		Dim sTmp As String = ""

		' Each node is appended as "type,number,connection;". ShowCanDevices splits on these
		' characters, so a type name or language text containing a comma or semicolon would shift
		' the columns.
		sCanDevices = ""

		GetCanNodes()

		If wCanNodeCount > 0 Then

			For wNode = 0 To wCanNodeCount - 1
				' Full type names are used only when the version is not a demo, a dongle is
				' present and a second dongle is accessible. Otherwise short names are used.
				' Device type 15 always shows a boot text instead of a table entry.
				If Not bDemoVersion And Not bNoDongle And bSecondDongleAccessAvailable Then
					If sCanNodes(wNode).wDeviceType = 15 Then
						sTmp = "Bootloader"
					Else
						sTmp = sCanTypes(sCanNodes(wNode).wDeviceType)
					End If
				Else
					If sCanNodes(wNode).wDeviceType = 15 Then
						sTmp = "Boot"
					Else
						sTmp = sCanTypesShort(sCanNodes(wNode).wDeviceType)
					End If
				End If

				sTmp = sTmp & "," & CStr(sCanNodes(wNode).wDeviceNumber)

				' A PC connect number of 0 means undefined. A number equal to this PC's own node
				' number also gets the software-node marker.
				If sCanNodes(wNode).wPcConnectNumber = 0 Then
					sTmp = sTmp & "," & sLanguage(is734_Undefined)
				Else
					sTmp = sTmp & "," & sLanguage(is732_ConnectedWith) & " " & CStr(sCanNodes(wNode).wPcConnectNumber)
					If sCanNodes(wNode).wPcConnectNumber = wMyNodeNumber Then
						sTmp = sTmp & " " & sLanguage(is733_SoftwareNode)
					End If
				End If

				sCanDevices = sCanDevices & sTmp & ";"

			Next wNode

			' The list is redrawn only when at least one node exists, so with zero nodes it keeps
			' its earlier rows.
			ShowCanDevices()
		End If
	End Sub

	Private Sub ShowCanDevices()
		Dim sLines() As String
		Dim sLine() As String
		Dim i As Short
		Dim z As Short = 0
		' Errors are skipped line by line, so a row that does not exist or a line with missing
		' fields leaves those cells unchanged without stopping the loop.
		On Error Resume Next

		sLines = Split(sCanDevices, ";")

		' Exactly five rows are always written. The trailing ";" makes the last split element
		' empty, so UBound - 1 is the last real entry. For example, two nodes give three elements:
		' rows 0-1 are filled and rows 2-4 are blanked. Nodes after the fifth are not shown.
		For i = 0 To 4
			With lvwShowCanDevices
				.Items.Item(z).SubItems.Clear()
				If i > UBound(sLines) - 1 Then
					.Items.Item(z).Text = ""
					.Items.Item(z).SubItems.Add("")
					.Items.Item(z).SubItems.Add("")
				Else
					sLine = Split(sLines(i), ",")
					.Items.Item(z).Text = sLine(0)
					.Items.Item(z).SubItems.Add(sLine(1))
					.Items.Item(z).SubItems.Add(sLine(2))
				End If
			End With
			z = z + 1
		Next i

	End Sub

	Private Sub InitSevList(ByRef sObj As System.Windows.Forms.ListBox)

		With sObj
			.Enabled = True
            .SelectionMode = SelectionMode.None
            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            ' The back color is copied from lblSW(0), so the list matches the label styling.
            .BackColor = lblSW(0).BackColor
            .HorizontalScrollbar = True
        End With

	End Sub

    Private Sub InitSevListView(ByRef sObj As System.Windows.Forms.ListView)

        With sObj
            .View = System.Windows.Forms.View.Details
            .BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
            .BackColor = lblSW(0).BackColor

        End With

    End Sub
    Private Sub MenuFile_Click(sender As Object, e As EventArgs) Handles MenuFile.Click
        ' sFile starts as the config path so that the notepad fallback opens the right file. The
        ' PP branch overwrites it before starting its process.
        Dim sFile As String = sOpenConfigFile
        Try
            Dim item = DirectCast(sender, ToolStripMenuItem)
            Dim oMenu = DirectCast(item.Owner, ContextMenuStrip)
            ' The menu's source label decides which file is opened, using the same name test as
            ' oPopUp_Opened.
            Dim sName = oMenu.SourceControl.Name

            Select Case sName
                Case lblShowConfigFile.Name
                    If Not File.Exists(sOpenConfigFile) Then
                        NORROLIXMsgBox("Datei wurde nicht gefunden", MsgBoxStyle.Information, "Fehler", -1)
                        Exit Sub
                    End If

                    Dim proc As New System.Diagnostics.Process()
                    proc.StartInfo.FileName = sOpenConfigFile

                    proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal

                    ' A Win32Exception raised by this start is caught below, and the file is then
                    ' opened in notepad with its path in quotes.
                    Process.Start(sOpenConfigFile)
                Case lblShowPPFile.Name
                    ' The PP file is opened with its default program, like the config file.
                    If Not File.Exists(sCurrentPPFile) Then
                        NORROLIXMsgBox("Datei wurde nicht gefunden", MsgBoxStyle.Information, "Fehler", -1)
                        Exit Sub
                    End If

                    sFile = sCurrentPPFile
                    Process.Start(sCurrentPPFile)
            End Select


        Catch ex As System.ComponentModel.Win32Exception
            'kein standardmäßiges Programm zum Öffnen der Datei gefunden
            'dann mit Editor öffnen
            Process.Start("notepad.exe", """" & sFile & """")
        Catch iex As UnauthorizedAccessException
            MsgBox(sLanguage(is115_NoRights), MsgBoxStyle.Exclamation, "FenneVik")
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

	Private Sub PrintParams()
		Dim cPrt As C1.C1Preview.C1PrintDocument
		Dim actForm As frmPrint

        cPrt = New C1.C1Preview.C1PrintDocument

        ' Communication timeouts are switched off only while the report renders and are switched
        ' back on before the preview opens.
        CommChangeTimeOut(False)

		RenderReport(New Drawing.Printing.PrinterSettings, cPrt)
        CommChangeTimeOut(True)

        ' The rendered document is handed to frmPrint, which is shown modally, so this method
        ' returns only after the preview closes.
        actForm = New frmPrint(cPrt, 0, 1)
		actForm.ShowDialog()
	End Sub

	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
        ' The wait cursor is set only for the duration of the synchronous render and preview.
        Cursor.Current = Cursors.WaitCursor
        PrintParams()
        Cursor.Current = Cursors.Default
    End Sub


    Private Sub cmdFilesInClipboard_Click(sender As Object, e As EventArgs) Handles cmdFilesInClipboard.Click
        Cursor.Current = Cursors.WaitCursor
        CopyFilesToClipboard()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The one MenuFile item serves both file labels, so its caption is reset each time the menu
    ''' opens. A source with any other name keeps the previous caption.
    ''' </summary>
    Private Sub oPopUp_Opened(sender As Object, e As EventArgs) Handles oPopUp.Opened
        Dim obj = DirectCast(sender, ContextMenuStrip)
        Dim sName = obj.SourceControl.Name

        Select Case sName
            Case lblShowConfigFile.Name
                MenuFile.Text = sLanguage(is851_OpenConfigFile)
            Case lblShowPPFile.Name
                MenuFile.Text = sLanguage(is847_OpenPPFile)
        End Select


    End Sub
End Class
