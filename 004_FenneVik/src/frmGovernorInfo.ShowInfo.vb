' Fills a read-only governor information form from shared channel, sensor and switch data and
' localizes its captions. SetLanguageText sets tab, label and grid-header texts, may decode unit
' configuration bits into labels, and then, while bInit is False, calls every Show method. Each
' Show method resets its shared count and table, relies on the fill routines to add entries and
' raise that count, and then copies the table into its FlexGrid, or hides the tab when the count
' stays zero. The form closes itself on a version change or a parameter-definition change.
Option Strict Off
Option Explicit On
Partial Friend Class frmGovernorInfo
    Inherits System.Windows.Forms.Form


    '. Sensors
    '--------------------------------------------------------------------------------
    '   Puffer f?r Sensorinformation
    '   Puffer f?r Schalterinformation



    Private Structure DigOutputStruct
        Dim lAssignParamNumber As Integer
        ''' <summary>
        ''' VBFixedArray(8) gives an upper bound of 8, so each of these arrays holds nine elements,
        ''' indices 0 to 8.
        ''' </summary>
        <VBFixedArray(8)> Public lOutputNumber() As Integer
        Dim lAssignMaskNumber As Integer
        <VBFixedArray(8)> Public lMaskValue() As Integer
        Dim lAssignOperationNumber As Integer
        Dim wAssignOperationValue As Short
        <VBFixedArray(8)> Public bOperand() As Boolean
        <VBFixedArray(8)> Public bInvers() As Boolean
        Dim bCanOutput As Boolean
        Dim wOutputRealNumber As Short
        ''' <summary>
        ''' In .NET the VBFixedArray attribute does not allocate anything, so these arrays stay
        ''' Nothing until Initialize runs; call it before touching any array field of a new
        ''' instance.
        ''' </summary>
        Public Sub Initialize()
            ReDim lOutputNumber(8)
            ReDim lMaskValue(8)
            ReDim bOperand(8)
            ReDim bInvers(8)
        End Sub
    End Structure


    '. general Channel element
    Private Structure ChannelTabStruct
        ''' <summary>
        ''' One row of a channel, sensor or switch table. The Show methods copy these strings
        ''' straight into grid cells, and the digital output path also reads sRange as a numeric
        ''' mask value.
        ''' </summary>
        Dim sChannel As String
        Dim sCommChannel As String
        Dim sNumber As String
        Dim sName As String
        Dim sRange As String
        Dim sActivity As String
        Dim sSubst As String
        Dim bErrorHold As Boolean
        Dim bInvers As Boolean
        Dim bMinMax As Boolean
    End Structure

    '. Switches
    Private Structure SwitchTab
        Dim lNumber As Integer
        Dim wDINr As Short
        Dim wAINr As Integer
        Dim wPETyp As Short
        Dim wPEDINr As Short
        Dim wPESubType As Short
    End Structure

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' The optional parameters are not read, and every other status is ignored; only the two listed
    ''' statuses close the form.
    ''' </summary>
    Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus, Optional ByVal lParamChangeNumber As Integer = 0, Optional ByVal bParamChangeApply As Boolean = False)
        Select Case eStatus
            Case Kommunikation.eCommStatus.eVersionChange
                Close()
            Case Kommunikation.eCommStatus.eChangeParDef
                Close()
        End Select
    End Sub

    Public Sub SetLanguageText()
        Dim i As Short

        ' The font is applied before any captions are set, so it runs outside the On Error Resume
        ' Next block below and its errors are raised normally.
        SetFormFont(Me, "")

        ' Until the tables are filled, any failing statement is skipped, so a missing language text or control
        ' leaves that caption unchanged instead of aborting the whole method.
        On Error Resume Next

        Me.Text = sLanguage(349) 'GovInformation.Caption

        cmdOk.Text = sLanguage(168)
        cmdPrint.Text = sLanguage(157)
        tpKG.Text = sLanguage(303)
        tpSensoren.Text = sLanguage(304)
        tpSwitch.Text = sLanguage(305)
        tpHW.Text = sLanguage(616)
        tpAI.Text = sLanguage(299)
        tpAO.Text = sLanguage(300)
        tpDI.Text = sLanguage(301)
        tptDo.Text = sLanguage(302)

        ' Row 0 is the header row in these grids; column order here must match the columns the
        ' Show methods fill for each row.
        With Me.FlxADChannel
            .Item(0, 0) = sLanguage(306) 'ADChannel
            .Item(0, 1) = sLanguage(307) 'Number
            .Item(0, 2) = sLanguage(308) 'Name
        End With
        With flxDAChannel
            .Item(0, 0) = sLanguage(306) 'ADChannel
            .Item(0, 1) = sLanguage(307) 'Number
            .Item(0, 2) = sLanguage(332) 'Output
            .Item(0, 3) = sLanguage(310) 'Model
            .Item(0, 4) = sLanguage(344) 'Inverse
        End With
        With Me.FlxDigitalIn
            .Item(0, 0) = sLanguage(306) 'ADChannel
            .Item(0, 1) = sLanguage(307) 'Number
            .Item(0, 2) = sLanguage(309) 'name
        End With
        With Me.FlxDigitalOut
            ' Two language entries are joined with a space because no single entry holds the full
            ' column header.
            .Item(0, 0) = sLanguage(960) & " " & sLanguage(254) 'Bit channel
            .Item(0, 1) = sLanguage(307) 'Number
            .Item(0, 2) = sLanguage(309) 'name
            .Item(0, 3) = sLanguage(700) 'Bit number
            .Item(0, 4) = sLanguage(680) 'Activity
        End With

        'Logo und Text entsprechend Kundenanforderungen anpassen
        Select Case wFenneVikCustomer
            ' For customer values 7 and 14 the picture is hidden and the text label is
            ' right-aligned to fraVersion's right edge; e.g. fraVersion.Left 10, Width 300 and
            ' label Width 120 give Left 190.
            Case 7
                picZalnenor.Visible = False
                lblZalnenor.Text = "CONTOSO ENGINE WORKS"
                lblZalnenor.Left = fraVersion.Left + fraVersion.Width - lblZalnenor.Width
            Case 14
                picZalnenor.Visible = False
                lblZalnenor.Text = "Fabrikam"
                lblZalnenor.Left = fraVersion.Left + fraVersion.Width - lblZalnenor.Width
            Case Else
                ' For any other customer value only the text label is hidden; the picture keeps
                ' its designer visibility.
                lblZalnenor.Visible = False ' Kein Logo ausgeben
        End Select

        Me.fraEinAus.Text = sLanguage(314)
        Me.lblADInputs.Text = sLanguage(315) 'Analog inputs:
        Me.lblTempInputs.Text = sLanguage(316) 'Anzahl Temperatur Eingangskan?le:
        Me.lblPWMInputs.Text = sLanguage(317) 'Anzahl PWM Eingangskan?le:
        Me.lblDigitalInputs.Text = sLanguage(318) 'Digital Eingangskan?le:
        Me.lblFreqInputs.Text = sLanguage(1514) ' No. of frequency inputs
        Me.lblDAOutputs.Text = sLanguage(319) 'Analog outputs:
        Me.lblPWMOutputs.Text = sLanguage(320) 'PWM outputs:
        Me.lblDigitalOutputs.Text = sLanguage(321) 'Digital ausg?nge
        Me.fraVersion.Text = sLanguage(322) 'Versions
        Me.lblGovSystem.Text = sLanguage(266) 'Governor system:
        Me.lblHardVersion.Text = sLanguage(268)
        Me.lblSoftVersion.Text = sLanguage(267) 'Software version:
        Me.lblUserSoftVersion.Text = sLanguage(323) 'user program version
        Me.lblBootSoftVersion.Text = sLanguage(615) 'boot program version
        Me.lblSerialNumber.Text = sLanguage(269) 'Serial number:

        With FlxSensoren
            ' The sensor grid has two header rows: row 0 holds group captions merged over columns
            ' 0 to 3 and 4 to 5, and row 1 holds the column captions. This is why ShowSensorInfo
            ' writes data starting at row 2.
            .SetData(.GetCellRange(0, 0, 0, 3), sLanguage(308)) 'Sensor name
            .SetData(.GetCellRange(0, 4, 0, 5), sLanguage(324)) 'Error management
            .Item(1, 0) = sLanguage(307)
            .Item(1, 1) = sLanguage(308)
            .Item(1, 2) = sLanguage(306)
            .Item(1, 3) = sLanguage(310)
            .Item(1, 4) = sLanguage(325)
            .Item(1, 5) = sLanguage(326)
        End With
        With FlxSchalter
            .Item(0, 0) = sLanguage(307)
            .Item(0, 1) = sLanguage(309)
            .Item(0, 2) = sLanguage(601) & " " & sLanguage(254)
            .Item(0, 3) = sLanguage(680) 'Switch activity
            .Item(0, 4) = sLanguage(959)
        End With

        fraHWIdent.Text = sLanguage(693) 'Identification
        lblSerialNo.Text = sLanguage(685) 'Serial number
        lblPPSNo.Text = sLanguage(686) 'Production number
        lblBoardNo.Text = sLanguage(617) 'Platine number
        lblHWConfig(0).Text = sLanguage(688) 'Configuration

        ' Unit configuration labels are filled only when bUnitConfig is set and the system name
        ' matches this exact string; otherwise they keep their previous text.
        If bUnitConfig Then
            If sProperties.sSystemName = "Dardanos (MVC 01)" Then
                lblUnitConfigName(0).Text = sLanguage(596)  'F?rderstufe
                lblUnitConfigName(11).Text = sLanguage(597)  'Emergency Stop
                lblUnitConfigName(14).Text = sLanguage(604) 'Betriebsspannung
                fraUnitConfig(0).Text = ""
                fraUnitConfig(1).Text = sLanguage(619)  'Ma?e in
                fraUnitConfig(2).Text = sLanguage(620)      ' Magnetventil
                fraUnitConfig(3).Text = sLanguage(618)       'Pulsausgang
                ' Bits 0 to 14 of lUnitConfigLowValue each pick the text of the label with the
                ' same index. Under Option Strict Off the And result is converted to Boolean, so
                ' any nonzero result means the bit is set. Example: value 5 (binary 101) sets bits
                ' 0 and 2, so label 0 shows 16 MHz and label 2 shows the active text, while bit 1
                ' is clear and label 1 shows the not-active text.
                For i = 0 To 14
                    If (lUnitConfigLowValue And (2 ^ i)) Then 'check bit
                        Select Case i
                            Case 0
                                lblUnitConfigValue(0).Text = "16 MHz"
                            Case 1
                                lblUnitConfigValue(1).Text = sLanguage(599)  'AKTIV
                            Case 2
                                lblUnitConfigValue(2).Text = sLanguage(599)
                            Case 3
                                lblUnitConfigValue(3).Text = sLanguage(599)
                            Case 4
                                lblUnitConfigValue(4).Text = sLanguage(599)
                            Case 5
                                lblUnitConfigValue(5).Text = sLanguage(606)  'INAKTIV
                            Case 6
                                lblUnitConfigValue(6).Text = sLanguage(606)
                            Case 7
                                lblUnitConfigValue(7).Text = sLanguage(606)
                            Case 8
                                lblUnitConfigValue(8).Text = sLanguage(606)
                            Case 9
                                lblUnitConfigValue(9).Text = sLanguage(599)
                            Case 10
                                lblUnitConfigValue(10).Text = sLanguage(599)
                            Case 11
                                lblUnitConfigValue(11).Text = sLanguage(621)  'EXTERN
                            Case 12
                                lblUnitConfigValue(12).Text = sLanguage(329)  'EIN
                            Case 13
                                lblUnitConfigValue(13).Text = sLanguage(329) 'EIN
                            Case 14
                                lblUnitConfigValue(14).Text = "24V " & sLanguage(604)  'Betriebsspannung
                        End Select
                    Else
                        ' Texts for a cleared bit; labels 5 to 7 switch between different texts
                        ' than labels 1 to 4 do, so the two branches are not mirror images.
                        Select Case i
                            Case 0
                                lblUnitConfigValue(0).Text = "14 MHz"
                            Case 1
                                lblUnitConfigValue(1).Text = sLanguage(605)  'NICHT AKTIV
                            Case 2
                                lblUnitConfigValue(2).Text = sLanguage(605)
                            Case 3
                                lblUnitConfigValue(3).Text = sLanguage(605)
                            Case 4
                                lblUnitConfigValue(4).Text = sLanguage(605)
                            Case 5
                                lblUnitConfigValue(5).Text = sLanguage(605)
                            Case 6
                                lblUnitConfigValue(6).Text = sLanguage(605)
                            Case 7
                                lblUnitConfigValue(7).Text = sLanguage(605)
                            Case 8
                                lblUnitConfigValue(8).Text = sLanguage(602)  'AUS
                            Case 9
                                lblUnitConfigValue(9).Text = sLanguage(605)
                            Case 10
                                lblUnitConfigValue(10).Text = sLanguage(605)
                            Case 11
                                lblUnitConfigValue(11).Text = sLanguage(601) & " 12"  'Notaus
                            Case 12
                                lblUnitConfigValue(12).Text = sLanguage(603) & " " & sLanguage(604)  'Offen
                            Case 13
                                lblUnitConfigValue(13).Text = sLanguage(603) & " " & sLanguage(604)
                            Case 14
                                lblUnitConfigValue(14).Text = "90V " & sLanguage(604)  'Betriebsspannung
                        End Select
                    End If
                Next i
                ' Label 15 has no bit of its own and copies label 8, so this must run after the
                ' loop has set label 8.
                lblUnitConfigValue(15).Text = lblUnitConfigValue(8).Text 'aus
            End If
        End If

        ' Normal error handling is restored here, so a failure in a Show method below is raised
        ' instead of being skipped.
        On Error GoTo 0
        ' The tables are refilled only while bInit is False; otherwise only the captions change.
        If Not bInit Then
            Call ShowAnalogInInfo()
            Call ShowAnalogOutInfo()
            Call ShowDigitalInInfo()
            Call ShowDigitalOutInfo()
            Call ShowGovernorInfo()
            Call ShowSensorInfo()
            Call ShowSwitchInfo()
            Call ShowHWIdent()
        End If

    End Sub

    '-------------------------------------------------------------------------------
    '   Sub : ShowSensorInfo
    '-------------------------------------------------------------------------------
    '   Description : Display Sensor information
    '   Parameters  :
    '   Returns     : Nothing
    '   Notes       :
    Public Sub ShowSensorInfo()
        Dim w As Short

        ' The count and table are reset before filling, leaving one empty element at index 0, so a
        ' repeated call starts from scratch instead of appending to old entries.
        wMaxSensorCount = 0
        ReDim sSensorTable(wMaxSensorCount)

        ' bAssignChannelToSensor selects one of two table layouts: a single fill routine for the
        ' new layout, or three routines for the old one that all add to the same table.
        If sInOutInfo.bAssignChannelToSensor Then
            Call FillNewSensorTable()
        Else
            Call FillOldADSensorTable()
            Call FillOldTempSensorTable()
            Call FillOldPWMSensorTable()
        End If

        If wMaxSensorCount > 0 Then
            With FlxSensoren
                ' Two header rows sit above the data, so 3 sensors give 5 rows, with data in rows
                ' 2 to 4.
                .Rows.Count = wMaxSensorCount + 2
                For w = 0 To wMaxSensorCount - 1
                    .Item(w + 2, 0) = sSensorTable(w).sNumber
                    .Item(w + 2, 1) = sSensorTable(w).sName
                    .Item(w + 2, 2) = sSensorTable(w).sChannel
                    .Item(w + 2, 3) = sSensorTable(w).sRange
                    .Item(w + 2, 4) = sSensorTable(w).sSubst
                    ' Column 5 is a check box driven by bErrorHold rather than a text cell.
                    If sSensorTable(w).bErrorHold Then
                        .SetCellCheck(w + 2, 5, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    Else
                        .SetCellCheck(w + 2, 5, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    End If
                Next w
            End With
        Else
            ' Without any sensors the whole tab is hidden instead of showing a grid with headers
            ' only.
            tpSensoren.TabVisible = False
        End If
    End Sub


    '-------------------------------------------------------------------------------
    '   Sub : ShowSwitchInfo
    '-------------------------------------------------------------------------------
    '   Description : Display switch information
    '   Parameters  :
    '   Returns     : Nothing
    '   Notes       :
    Public Sub ShowSwitchInfo()
        Dim w As Short
        ' When wMaxSwitchInCount is zero nothing is filled, the count stays 0 and the switch tab
        ' is hidden below.
        wMaxSwitchCount = 0

        ReDim sSwitchTable(wMaxSwitchCount)

        If sInOutInfo.wMaxSwitchInCount > 0 Then
            Call FillSwitchTable()
        End If

        If wMaxSwitchCount > 0 Then
            With Me.FlxSchalter
                ' This grid has one header row, so data rows start at 1 and the row count is
                ' entries plus one.
                .Rows.Count = wMaxSwitchCount + 1
                For w = 0 To wMaxSwitchCount - 1
                    .Item(w + 1, 0) = sSwitchTable(w).sNumber
                    .Item(w + 1, 1) = sSwitchTable(w).sName
                    .Item(w + 1, 2) = sSwitchTable(w).sChannel
                    .Item(w + 1, 3) = sSwitchTable(w).sActivity
                    .Item(w + 1, 4) = sSwitchTable(w).sCommChannel
                Next w
            End With
        Else
            Me.tpSwitch.TabVisible = False
        End If

    End Sub


    Private Sub ShowAnalogInInfo()
        Dim w As Short

        wMaxADChannelCount = 0

        ReDim sADChannelTable(wMaxADChannelCount)

        ' In the new layout the input tables are filled only when sensors exist; in the old layout
        ' they are filled unconditionally. The routines share one table, so their call order sets
        ' the order of the grid rows.
        If sInOutInfo.bAssignChannelToSensor Then
            If sInOutInfo.wMaxSensorCount > 0 Then
                Call FillNewADInTable()
                Call FillNewTempInTable()
                Call FillNewPWMInTable()
                Call FillNewFreqInTable()
                Call FillNewCanInTable()
            End If
        Else
            Call FillOldADInTable()
            Call FillOldTempInTable()
            Call FillOldPWMInTable()
        End If

        If wMaxADChannelCount > 0 Then
            With FlxADChannel
                .Rows.Count = wMaxADChannelCount + 1
                For w = 0 To wMaxADChannelCount - 1
                    .Item(w + 1, 0) = sADChannelTable(w).sChannel
                    .Item(w + 1, 1) = sADChannelTable(w).sNumber
                    .Item(w + 1, 2) = sADChannelTable(w).sName
                Next w
            End With
        Else
            tpAI.TabVisible = False
        End If
    End Sub

    Private Sub ShowAnalogOutInfo()
        Dim w As Short
        wMaxDAChannelCount = 0
        ReDim sDAChannelTable(wMaxDAChannelCount)

        ' Both routines add to the same DA table, so the rows from the first call appear before
        ' those from the second.
        Call FillAnalogOutTable()
        Call FillPWMOutTable()

        If wMaxDAChannelCount > 0 Then
            With flxDAChannel
                .Rows.Count = wMaxDAChannelCount + 1
                For w = 0 To wMaxDAChannelCount - 1
                    .Item(w + 1, 0) = sDAChannelTable(w).sChannel
                    .Item(w + 1, 1) = sDAChannelTable(w).sNumber
                    .Item(w + 1, 2) = sDAChannelTable(w).sName
                    .Item(w + 1, 3) = sDAChannelTable(w).sRange
                    ' Column 4 is a check box taken from bInvers.
                    If sDAChannelTable(w).bInvers Then
                        .SetCellCheck(w + 1, 4, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    Else
                        .SetCellCheck(w + 1, 4, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    End If

                Next w
            End With
        Else
            tpAO.TabVisible = False
        End If
    End Sub

    Private Sub ShowDigitalInInfo()
        Dim w As Short

        wMaxDIChannelCount = 0
        ReDim sDIChannelTable(wMaxDIChannelCount)

        If sInOutInfo.wMaxSwitchInCount > 0 Then
            Call FillDigitalInTable()
        End If

        If wMaxDIChannelCount > 0 Then
            With FlxDigitalIn
                .Rows.Count = wMaxDIChannelCount + 1
                For w = 0 To wMaxDIChannelCount - 1
                    .Item(w + 1, 0) = sDIChannelTable(w).sChannel
                    .Item(w + 1, 1) = sDIChannelTable(w).sNumber
                    .Item(w + 1, 2) = sDIChannelTable(w).sName
                Next w
            End With
        Else
            tpDI.TabVisible = False
        End If
    End Sub

    Private Sub ShowDigitalOutInfo()
        Dim w As Short
        wMaxDOChannelCount = 0
        ReDim sDOChannelTable(wMaxDOChannelCount)
        ' Both flags are cleared before the fill routine runs, so bUseMask reflects only the
        ' current fill when it later decides whether the mask column is shown.
        bUseMask = False
        bUseOperand = False

        Call FillDigitalOutTable()

        If wMaxDOChannelCount > 0 Then
            With Me.FlxDigitalOut
                .Rows.Count = wMaxDOChannelCount + 1

                For w = 0 To wMaxDOChannelCount - 1
                    .Item(w + 1, 0) = sDOChannelTable(w).sChannel
                    .Item(w + 1, 1) = sDOChannelTable(w).sNumber
                    .Item(w + 1, 2) = sDOChannelTable(w).sName
                    .Item(w + 1, 4) = sDOChannelTable(w).sActivity
                    ' A numeric sRange is shown in hex after three zeros are prefixed; e.g. 255
                    ' gives Hex FF, and the string 000FF is passed to RightString with length 4. A
                    ' non-numeric sRange leaves the cell blank.
                    If IsNumeric(sDOChannelTable(w).sRange) Then
                        .Item(w + 1, 3) = RightString("000" & Hex(CDbl(sDOChannelTable(w).sRange)), 4)
                    Else
                        .Item(w + 1, 3) = ""
                    End If
                    ' This is set on every pass with the same value, and it takes effect only when
                    ' at least one row exists, since the loop does not run for zero rows.
                    .Cols(3).Visible = bUseMask
                Next w
            End With
        Else
            tptDo.TabVisible = False
        End If

    End Sub


    ''' <summary>
    ''' For type 2 the text is the third short CAN type name followed by wPEType plus one, so
    ''' wPEType 0 shows as 1; every other type goes to GetChannelTypeText.
    ''' </summary>
    Private Function GetTypeText(ByVal wType As Short, ByVal wPEType As Short) As String

        Dim sText As String = ""

        If wType = 2 Then
            sText = CAN.sCanTypesShort(2) + " " + CStr(wPEType + 1)
        Else
            sText = GetChannelTypeText(wType, False, 0)
        End If

        Return sText

    End Function

    Private Sub tabControlUnit_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabControlUnit.SelectedIndexChanged

        ' Setzen der Helpdatei f?r die jeweils aktuelle Tab-Seite der Tab-Seitenleiste
        HelpProvider1.SetHelpKeyword(Me, HelpProvider1.GetHelpKeyword(tabControlUnit.SelectedTab))
        ' The keyword and the navigator are both copied from the selected tab to the form, so help
        ' opened from the form follows the tab that is currently shown.
        HelpProvider1.SetHelpNavigator(Me, HelpProvider1.GetHelpNavigator(tabControlUnit.SelectedTab))

    End Sub
End Class
