''' <summary>
''' Shows an info dialog with the program version, file date, a customer-specific contact address
''' and the access rights read through Hardlock. Load first collects numbered designer controls into
''' indexed control arrays, shows the address frame that matches wFenneVikCustomer and sets the
''' texts. In demo mode it hides the access frame; otherwise it fills sAccess through
''' GetAccessRights for one or two access sets. sAccess is the shared state: its row is the access
''' set and tab index, column 0 holds software text and column 1 hardware text. AddListViewToGrid
''' draws one row into the grid, and GetDongleInfo turns both rows into text for the mail body and
''' the clipboard.
''' </summary>
Public Class frmInfo
  ''' <summary>
  ''' Access texts per access set: the row is wMode (0 or 1, the same as tabAccess.SelectedIndex),
  ''' column 0 is software and column 1 is hardware; rows that GetAccessRights never fills stay
  ''' empty strings.
  ''' </summary>
  Private sAccess(,) As String = New String(1, 1) {{"", ""}, {"", ""}}
  ''' <summary>
  ''' Set only at the end of Load, after sAccess is filled, so tab events and SetLanguageText leave
  ''' the grid alone until then.
  ''' </summary>
  Dim bFormIsLoaded As Boolean = False
  Private hostControlSw As AS_module.HostedControl
  ''' <summary>
  ''' Hosts the hardware ListView inside the grid; it is kept so the next redraw can call
  ''' ClearControls on it.
  ''' </summary>
  Private hostControlHw As AS_module.HostedControl
  ''' <summary>
  ''' Marker for unrestricted access; it is stored in sAccess and swapped for the localized text
  ''' only when shown, so the display follows the current language.
  ''' </summary>
  Private sTextAllAccess As String = "All"

  Private Sub thisForm_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
    If Me.Visible = True Then
      ' Reassigned on every show so the help file in use at that moment is the one applied.
      Me.HelpProvider1.HelpNamespace = sHelpFile
    End If
  End Sub

  Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
    Me.Close()
  End Sub

  Private Sub frmInfo_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    GlobalKeyHandler(eventArgs, Me)
  End Sub

  Public Sub frmInfo_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Dim ctl As Control
    Dim idx As Short

    ' Anzeigemasken installieren:
    'lese alle Controls fraAddress durch und setzte den Index
    idx = 0
    ' Probes _fraAddress_0, _fraAddress_1 and so on until a name is not found, so the indices must
    ' run without gaps from 0; any control after a gap is never registered.
    Do
      ctl = ReflectionInfo.GetControlByName("_fraAddress_" & idx.ToString, Me)
      If IsNothing(ctl) Then Exit Do
      fraAddress.SetIndex(ctl, idx)
      idx = CShort(idx + 1)
    Loop
    'Wie vorher nur lblEmail
    idx = 0
    Do
      ctl = ReflectionInfo.GetControlByName("_lblEmail_" & idx.ToString, Me)
      If IsNothing(ctl) Then Exit Do
      lblEmail.SetIndex(ctl, idx)
      idx = CShort(idx + 1)
    Loop
    'Wie vorher nur lblEmailAddress
    idx = 0
    Do
      ctl = ReflectionInfo.GetControlByName("_lblEmailAddress_" & idx.ToString, Me)
      If IsNothing(ctl) Then Exit Do
      lblEmailAddress.SetIndex(ctl, idx)
      ' These labels are found at runtime, so their hand cursor and click handler are attached
      ' here instead of through Handles.
      ctl.Cursor = System.Windows.Forms.Cursors.Hand
      AddHandler ctl.Click, AddressOf lblEmailAddress_Click
      idx = CShort(idx + 1)
    Loop
    'Wie vorher nur lblZalnenor
    idx = 0
    Do
      ctl = ReflectionInfo.GetControlByName("_lblZalnenor_" & idx.ToString, Me)
      If IsNothing(ctl) Then Exit Do
      lblZalnenor.SetIndex(ctl, idx)
      idx = CShort(idx + 1)
    Loop
    'Wie vorher nur lblInternet
    idx = 0
    Do
      ctl = ReflectionInfo.GetControlByName("_lblInternet_" & idx.ToString, Me)
      If IsNothing(ctl) Then Exit Do
      lblInternet.SetIndex(ctl, idx)
      idx = CShort(idx + 1)
    Loop
    'Wie vorher nur lblInternetAddress
    idx = 0
    Do
      ctl = ReflectionInfo.GetControlByName("_lblInternetAddress_" & idx.ToString, Me)
      If IsNothing(ctl) Then Exit Do
      lblInternetAddress.SetIndex(ctl, idx)
      ctl.Cursor = System.Windows.Forms.Cursors.Hand
      AddHandler ctl.Click, AddressOf lblInternetAddress_Click
      idx = CShort(idx + 1)
    Loop
    'Wie vorher nur picZalnenor
    idx = 0
    Do
      ctl = ReflectionInfo.GetControlByName("_picZalnenor_" & idx.ToString, Me)
      If IsNothing(ctl) Then Exit Do
      picZalnenor.SetIndex(ctl, idx)
      idx = CShort(idx + 1)
    Loop

    SetWinStartPos(Me)


    '*****************
    '** branch case **
    '*****************
    fraAddress(0).Visible = False
    fraAddress(1).Visible = False
    fraAddress(2).Visible = False
    ' All three frames were hidden first, so exactly one shows: customer 7 uses index 1, customer
    ' 14 uses index 2, and any other value uses index 0.
    Select Case wFenneVikCustomer
      Case 7
        fraAddress(1).Visible = True
        CopyLogo(imgWelvalia, picZalnenor(1))
      Case 14
        fraAddress(2).Visible = True
        CopyLogo(imgBribevo, picZalnenor(2))
      Case Else
        fraAddress(0).Visible = True
    End Select

    ' Welche Sprache ?
    SetLanguageText()

    lblShowVersion.Text = CStr(My.Application.Info.Version.Major) & "." & (My.Application.Info.Version.Minor).ToString & "." & (My.Application.Info.Version.Build).ToString
    ' Shows the last write time of the running executable, not a date stored in the assembly.
    lblShowDate.Text = Format(IO.File.GetLastWriteTime(Application.ExecutablePath), "short date")

    '******************************
    '** DEMO/EXPIRY - Information
    '******************************
    If bNoDongle Then
      'DEMO-MODE
      fraGeneral.Text = sLanguage(340)
      lblShowIdentifier.Text = Hardlock.GetIdentifier.ToString
      lblExpiryDate.Text = sLanguage(342)
      lblShowExpiryDate.Text = CShort(2).ToString
      lblExpiryDate.Visible = True
      lblShowExpiryDate.Visible = True
      fraAccess.Visible = False
      cmdDongleInfo.Visible = fraAccess.Visible
      ' The form shrinks by the height of the hidden access frame and the OK button moves up by
      ' the same amount; it is then centred, e.g. form width 400 and button width 80 give X = 160.
      Me.Height -= fraAccess.Height
      cmdOk.Top -= fraAccess.Height
      cmdOk.Location = New System.Drawing.Point(CInt((Me.Width - (cmdOk.Width)) / 2), cmdOk.Location.Y)
    Else
      'DONGLE-MODE

      'EXPIRY-Part
      If Hardlock.bTimeLimitedVersion Then
        lblExpiryDate.Visible = True
        lblShowExpiryDate.Visible = True
        ' GetExpiryDate is read as an OLE Automation day count and converted with Date.FromOADate.
        lblShowExpiryDate.Text = Format(Date.FromOADate(Hardlock.GetExpiryDate), "short date")
      Else
        ' No expiry-date
        lblExpiryDate.Visible = False
        lblShowExpiryDate.Visible = False
      End If
      ' Dongle Information 
      InitList()
      lblShowIdentifier.Text = Hardlock.GetIdentifier.ToString

      ' Row 0 is always filled here; row 1 and the tab strip are used only when a second access
      ' set exists.
      GetAccessRights(0)

      If bSecondDongleAccessAvailable Then
        GetAccessRights(1)
        tabAccess.Visible = True
      Else
        tabAccess.Visible = False
      End If
    End If
    bFormIsLoaded = True

    ' No tab-change event has fired yet, so the handler is called directly to draw the selected
    ' row; in demo mode sAccess is never filled and the grid is not drawn.
    If Not bNoDongle Then tabAccess_SelectedTabChanged(tabAccess, Nothing)

  End Sub

  Sub ConnectionStatusChange(ByVal eStatus As Object, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
  End Sub

  ''' <summary>
  ''' Public so the texts can be reapplied after a language switch; the tail refreshes grid cells
  ''' that hold localized all-access text.
  ''' </summary>
  Public Sub SetLanguageText()

    Dim szTmp As String = ""

    SetFormFont(Me, "")

    Me.Text = sLanguage(138)
    lblVersion.Text = sLanguage(139)
    lblDate.Text = sLanguage(140)
    lblIdentifier.Text = sLanguage(339)
    lblExpiryDate.Text = sLanguage(763)

    Select Case wFenneVikCustomer
      Case 7
        lblZalnenor(1).Text = "WELVALIA MACHINES EXEMPLE SA" & vbNewLine & vbNewLine & _
                                             "1, rue de l'Exemple" & vbNewLine & _
                                             "CH - 0000 Exempleville" & vbNewLine
        lblZalnenor(1).Text = lblZalnenor(1).Text & vbNewLine & "Tel: ++41 00 000 00 00" & vbNewLine & _
                                             "Fax: ++41 00 000 00 01" & vbNewLine
      Case 14
        lblZalnenor(2).Text = "Bribevo Help Desk" & vbNewLine & _
                                             "Bribevo Engines Company Ltd" & vbNewLine & _
                                             "Example Way" & vbNewLine & _
                                             "Example Industrial Park" & vbNewLine
        lblZalnenor(2).Text = lblZalnenor(2).Text & "Sampletown" & vbNewLine & _
                                             "Samplecity" & vbNewLine & _
                                             "AB1 2CD" & vbNewLine & _
                                             "England" & vbNewLine

        lblBribevo.Text = "Tel.: +44 (0)000 000 0000" & vbNewLine & _
                                             "Fax: +44 (0)000 000 0001" & vbNewLine

      Case Else
        ' Minimal ! Default
        lblZalnenor(0).Text = "Zalnenor GmbH && Co. KG" & vbNewLine & _
                               "Engine && Turbine Controls" & vbNewLine & _
                               vbNewLine & _
                               "Musterweg 1" & vbNewLine & _
                               "D-00000 Musterstadt" & vbNewLine
        lblNORROLIXTel.Text = "Tel.: +49 (0) 0000 / 0000 - 0" & vbNewLine & _
                         "Fax: +49 (0) 0000 / 0000 - 100" & vbNewLine
    End Select


    fraFenneVikVersion.Text = "FenneVik"
    fraAccess.Text = sLanguage(340)
    ' IIf returns Object, so the optional prefix is joined to the localized caption as text.
    fraGeneral.Text = IIf(IsOrionDongle(), "Orion ", "") & sLanguage(839)
    ' Header row of the grid: column 0 shows the level, column 1 software and column 2 hardware,
    ' matching AddListViewToGrid.
    With flxListInfo
      .SetData(0, 0, sLanguage(151))
      .SetData(0, 1, sLanguage(341))
      .SetData(0, 2, sLanguage(840))
    End With
    cmdDongleInfo.Text = sLanguage(1968)
    cmdOk.Text = sLanguage(168)
    ' Only cells drawn from the sTextAllAccess marker contain language-dependent text, so only
    ' those are rewritten for the selected tab.
    If bFormIsLoaded And tabAccess.Visible Then
      Dim idx As Integer = tabAccess.SelectedIndex
      If sAccess(idx, 0) = sTextAllAccess Then
        flxListInfo.SetData(1, 1, " " + sLanguage(343))
      End If
      If sAccess(idx, 1) = sTextAllAccess Then
        flxListInfo.SetData(1, 2, " " + sLanguage(343))
      End If
    End If
  End Sub

  ''' <summary>
  ''' Builds the software and hardware text for access set wMode into sAccess. A software mask of 0
  ''' in entry 0 means unrestricted and stores the marker. Otherwise entry 0 is always listed, and
  ''' entries 1 and 2 are added on new lines unless their mask is 128; e.g. masks 5, 128 and 7 give
  ''' two lines.
  ''' </summary>
  Private Sub GetAccessRights(ByVal wMode As Short)
    Dim wJ As Short

    ' Software
    If Hardlock.GetCustomerMask(wMode, 0) = 0 Then
      ' Zugriff auf alles
      sAccess(wMode, 0) = sTextAllAccess
    Else
      sAccess(wMode, 0) = " " & GetCustomerMaskInfo(Hardlock.GetCustomer(wMode, 0), Hardlock.GetCustomerMask(wMode, 0)) & " "
      If Hardlock.GetCustomerMask(wMode, 1) <> 128 Then
        sAccess(wMode, 0) = sAccess(wMode, 0) & vbNewLine & " " & GetCustomerMaskInfo(Hardlock.GetCustomer(wMode, 1), Hardlock.GetCustomerMask(wMode, 1)) & " "
      End If
      If Hardlock.GetCustomerMask(wMode, 2) <> 128 Then
        sAccess(wMode, 0) = sAccess(wMode, 0) & vbNewLine & " " & GetCustomerMaskInfo(Hardlock.GetCustomer(wMode, 2), Hardlock.GetCustomerMask(wMode, 2)) & " "
      End If
    End If

    ' Hardware
    Dim lHwAccess(3) As Integer
    Dim bHasHW As Boolean = False
    ' Reads the four hardware access values; any nonzero one means a restricted list, and all four
    ' zero stores the localized all-access text directly instead of the marker.
    For wJ = 0 To 3
      lHwAccess(wJ) = Hardlock.GetHwAccess(wMode, wJ)
      If lHwAccess(wJ) <> 0 Then bHasHW = True
    Next
    If bHasHW Then
      GetHwNames(lHwAccess, wMode)
    Else
      ' Zugriff auf alles
      sAccess(wMode, 1) = " " & sLanguage(343)
    End If
  End Sub

  ''' <summary>
  ''' Any of the four listed role flags gives unrestricted hardware text whatever the dongle holds.
  ''' Otherwise Customer.GetHWAccessList fills the shared sHWAccessList, which must be read right
  ''' after that call.
  ''' </summary>
  Private Sub GetHwNames(ByRef lHwAccess() As Integer, wMode As Integer)
    If bNORROLIXDevelopment Or bNORROLIXProduction Or bNORROLIXEmployee Or bNORROLIXRepresentative Then
      sAccess(wMode, 1) = sTextAllAccess
    Else
      Customer.GetHWAccessList(lHwAccess)
      sAccess(wMode, 1) = sHWAccessList
    End If
  End Sub

  Private Sub lblInternetAddress_Click(ByVal eventSender As System.Object,
                                             ByVal eventArgs As System.EventArgs)
    ' GetIndex maps the clicked label back to the index given to it by SetIndex in Load.
    Dim idx As Short = lblInternetAddress.GetIndex(CType(eventSender, Label))
    Dim myProcess As New Process()
    Dim sAddress As String = ""

    If wFenneVikCustomer = 7 Or wFenneVikCustomer = 14 Then
      sAddress = lblInternetAddress(idx).Text
    Else
      sAddress = "www.contoso.example"
    End If

    Try
      myProcess.StartInfo.FileName = "http://" & sAddress
      myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
      myProcess.Start()
    Catch ex As Exception
      MessageBox.Show(ex.Message)
    End Try
  End Sub

  Private Sub lblEmailAddress_Click(ByVal eventSender As System.Object,
                                           ByVal eventArgs As System.EventArgs)
    Dim index As Short = lblEmailAddress.GetIndex(CType(eventSender, Label))
    Dim strParameters As String = ""
    Dim temp As String = ""
    Dim myProcess As New Process()

    ' The body comes from GetDongleInfo with %0D%0A, the URL-encoded CR LF, as line separator; the
    ' rest of the text is not encoded.
    strParameters = "?Subject=FenneVik&Body=" & GetDongleInfo("%0D%0A")
    Try
      myProcess.StartInfo.FileName = "mailto:" & lblEmailAddress(index).Text & strParameters
      myProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
      myProcess.Start()
    Catch ex As Exception
      MessageBox.Show(ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Flattens multi-line access text to one line for the report, e.g. " A " + CrLf + " B " becomes
  ''' " A ,  B ".
  ''' </summary>
  Private Function Replace(t As String) As String
    t = t.Replace(vbCrLf, ", ")
    Return t
  End Function

  ''' <summary>
  ''' Produces the dongle report, with sDelimiter placed before each line: %0D%0A for the mail link
  ''' and vbNewLine for the clipboard. It reads sAccess, so it reflects only what GetAccessRights
  ''' has already stored.
  ''' </summary>
  Private Function GetDongleInfo(ByVal sDelimiter As String) As String
    Dim sInfo As String = ""

    sInfo = sDelimiter & "  Version:  " & CStr(My.Application.Info.Version.Major) & "." & (My.Application.Info.Version.Minor).ToString & "." & (My.Application.Info.Version.Build).ToString
    ' The release date line is added only when bExeOrDevelopment is set, using the path built from
    ' sApplicationPath and the assembly name.
    If bExeOrDevelopment Then
      sInfo = sInfo & sDelimiter & "  Release date:  " & IO.File.GetLastWriteTime(sApplicationPath & "\" & My.Application.Info.AssemblyName & ".exe").ToShortDateString
    End If
    sInfo = sInfo & sDelimiter & "  Dongle-Identifier:  " & CStr(Hardlock.GetIdentifier)
    If Hardlock.bTimeLimitedVersion Then
      sInfo = sInfo & sDelimiter & "  Expiration date:  " & Format(Date.FromOADate(Hardlock.GetExpiryDate), "short date")
    End If
    sInfo = sInfo & sDelimiter

    If bSecondDongleAccessAvailable Then
      sInfo = sInfo & sDelimiter & "  Access 1: "
    Else
      sInfo = sInfo & sDelimiter & "  Access: "
    End If
    sInfo = sInfo & sDelimiter & "  Level:  " & CStr(Hardlock.GetMaxLevel(0))
    sInfo = sInfo & sDelimiter & "  Hardware:  "
    sInfo = sInfo & Replace(sAccess(0, 1))
    sInfo = sInfo & sDelimiter & "  Software: " & Replace(sAccess(0, 0)) & sDelimiter

    ' The second block mirrors the first one for access set 1.
    If bSecondDongleAccessAvailable Then
      sInfo = sInfo & sDelimiter & "  Access 2: "
      sInfo = sInfo & sDelimiter & "  Level:  " & CStr(Hardlock.GetMaxLevel(1))
      sInfo = sInfo & sDelimiter & "  Hardware:  "
      sInfo = sInfo & Replace(sAccess(1, 1))
      sInfo = sInfo & sDelimiter & "  Software:  " & Replace(sAccess(1, 0))
    End If

    Return sInfo
  End Function


  '*********************************
  'Logo des Kunden wird kopiert
  '*********************************
  Private Sub CopyLogo(ByRef img As PictureBox, ByRef picDest As PictureBox)
    Dim X As Integer, Y As Integer
    With picDest
      ' Clears the picture box and sets its background before assigning the source image; the
      ' destination then refers to the same Image object as img.
      .Image = Nothing
      .BackColor = System.Drawing.SystemColors.Control
      X = .ClientRectangle.Width
      Y = CInt(X * img.Height / img.Width)
      If Y > .ClientRectangle.Height Then
        Y = .ClientRectangle.Height
        X = CInt(Y * img.Width / img.Height)
      End If
      .Image = img.Image
    End With
  End Sub

#Region "Dongleinfo"

  ''' <summary>
  ''' Sets up a read-only grid with one fixed header row, one data row and three columns; the data
  ''' row takes the remaining height, e.g. a grid height of 120 leaves 86 for row 1.
  ''' </summary>
  Private Sub InitList()
    With flxListInfo
      .AllowMerging = CType(8, C1.Win.C1FlexGrid.AllowMergingEnum)

      .Cols.Fixed = 0
      .Cols.Count = 3
      .Rows.Count = 2
      .Rows.Fixed = 1
      .AllowEditing = False
      .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
      .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.None
      .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
      .ExtendLastCol = True
      .BorderStyle = CType(1, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
      .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
      .SelectionMode = CType(3, C1.Win.C1FlexGrid.SelectionModeEnum)
      .ShowButtons = CType(2, C1.Win.C1FlexGrid.ShowButtonsEnum)
      .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None

      .Rows(0).Height = 34
      .Rows(1).Height = .Height - .Rows(0).Height
      .Cols(0).Width = 52
      .Cols(1).Width = 125
      .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
      .Styles.Fixed.WordWrap = True
    End With
  End Sub

  ''' <summary>
  ''' Draws access set wMode into row 1: column 0 gets the maximum level, column 1 the software text
  ''' and column 2 the hardware text.
  ''' </summary>
  Private Sub AddListViewToGrid(ByVal wMode As Integer)
    flxListInfo.SetData(1, 0, Hardlock.GetMaxLevel(wMode).ToString)
    Dim attr As String()

    ' The stored text is split at CR, so one entry gives one element, and any earlier hosted
    ' control is cleared so a previous tab's list does not remain.
    attr = (sAccess(wMode, 0)).Split(vbCr)
    If Not hostControlSw Is Nothing Then
      hostControlSw.ClearControls()
    End If
    If attr.Length = 1 Then
      ' A single entry equal to the marker is shown as the localized all-access text.
      If attr(0) = sTextAllAccess Then
        flxListInfo.SetData(1, 1, " " + sLanguage(343))
      Else
        flxListInfo.SetData(1, 1, attr(0))
      End If
    Else
      Dim sTmp As String = String.Empty
      For i As Integer = 0 To attr.Length - 1
        sTmp += attr(i) + Environment.NewLine
      Next
      flxListInfo.SetData(1, 1, sTmp.Trim(Environment.NewLine.ToCharArray()))
    End If


    attr = (sAccess(wMode, 1)).Split(vbCr)
    If Not hostControlHw Is Nothing Then
      hostControlHw.ClearControls()
    End If
    If attr.Length = 1 Then
      If attr(0) = sTextAllAccess Then
        flxListInfo.SetData(1, 2, " " + sLanguage(343))
      Else
        flxListInfo.SetData(1, 2, attr(0))
      End If
      flxListInfo.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
    Else
      ' More than four hardware entries go into a ListView hosted in the grid, and up to four are
      ' joined as left-aligned cell text; e.g. 3 entries give text and 5 give a list.
      If attr.Length > 4 Then
        Dim lv As New ListView
        For i As Integer = 0 To attr.Length - 1
          lv.Items.Add(attr(i))
        Next
        lv.BorderStyle = System.Windows.Forms.BorderStyle.None
        lv.HeaderStyle = ColumnHeaderStyle.None
        ' A width of -1 makes the single column as wide as its longest item.
        lv.Columns.Add("", -1)
        lv.BorderStyle = System.Windows.Forms.BorderStyle.None
        lv.View = View.Details

        ' The ListView is passed with the grid and the values 1 and 2 for data row 1 and the
        ' hardware column, then positioned.
        hostControlHw = New AS_module.HostedControl(flxListInfo, lv, 1, 2, True)
        hostControlHw.UpdatePosition()
      Else
        Dim sTmp As String = String.Empty
        For i As Integer = 0 To attr.Length - 1
          sTmp += attr(i).Trim() + Environment.NewLine
        Next
        flxListInfo.SetData(1, 2, sTmp.Trim(Environment.NewLine.ToCharArray()))
        flxListInfo.Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
      End If
    End If

  End Sub

  Private Sub tabAccess_SelectedTabChanged(sender As Object, e As EventArgs) Handles tabAccess.SelectedTabChanged
    ' The selected tab index is the sAccess row to draw; before Load finishes, nothing is drawn.
    If bFormIsLoaded Then
      Dim idx As Integer = tabAccess.SelectedIndex
      AddListViewToGrid(idx)

    End If
  End Sub

  Private Sub cmdDongleInfo_Click(sender As Object, e As EventArgs) Handles cmdDongleInfo.Click
    Dim sInfo As String = ""
    ' The clipboard is cleared first, then filled with the report using ordinary line breaks.
    My.Computer.Clipboard.Clear()
    sInfo = GetDongleInfo(vbNewLine)
    My.Computer.Clipboard.SetText(sInfo)
  End Sub

#End Region


End Class
