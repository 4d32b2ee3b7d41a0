Partial Friend Class frmSessionInfo

    ''' <summary>Language text numbers of the session information (the number is part of each name).</summary>
    Private Const is3_Files As Integer = 3
    Private Const is28_PPFile As Integer = 28
    Private Const is115_NoRights As Integer = 115
    Private Const is136_Type As Integer = 136
    Private Const is139_Version As Integer = 139
    Private Const is140_Date As Integer = 140
    Private Const is152_Access As Integer = 152
    Private Const is157_Print As Integer = 157
    Private Const is254_Port As Integer = 254
    Private Const is266_GovSystem As Integer = 266
    Private Const is267_SoftwareVersion As Integer = 267
    Private Const is268_HardwareVersion As Integer = 268
    Private Const is277_Info As Integer = 277
    Private Const is303_Sevsys As Integer = 303
    Private Const is323_UserSoftwareVersion As Integer = 323
    Private Const is339_Identifier As Integer = 339
    Private Const is340_Lic As Integer = 340
    Private Const is341_AllowedSwVersion As Integer = 341
    Private Const is342_ValidTo As Integer = 342
    Private Const is343_AllowAll As Integer = 343
    Private Const is578_Baudrate As Integer = 578
    Private Const is615_BootSoftwareVersion As Integer = 615
    Private Const is684_SerialNumber As Integer = 684
    Private Const is685_SerialNumber_HW As Integer = 685
    Private Const is686_PpsNumber As Integer = 686
    Private Const is687_HardwareListNumber As Integer = 687
    Private Const is711_CanBaudrate As Integer = 711
    Private Const is715_CanDevices As Integer = 715
    Private Const is732_ConnectedWith As Integer = 732
    Private Const is733_SoftwareNode As Integer = 733
    Private Const is734_Undefined As Integer = 734
    Private Const is763_ActualTimeSet As Integer = 763
    Private Const is819_PcCanNodeNumber As Integer = 819
    Private Const is821_Prescaler As Integer = 821
    Private Const is822_Sjw As Integer = 822
    Private Const is823_TimeSeg1 As Integer = 823
    Private Const is824_TimeSeg2 As Integer = 824
    Private Const is825_Sample As Integer = 825
    Private Const is833_CurrentBaudrate As Integer = 833
    Private Const is839_Lic As Integer = 839
    Private Const is840_AllowedHwVersion As Integer = 840
    Private Const is847_OpenPPFile As Integer = 847
    Private Const is851_OpenConfigFile As Integer = 851
    Private Const is877_Demo As Integer = 877
    Private Const is895_Lan As Integer = 895
    Private Const is1047_Info As Integer = 1047
    Private Const is1048_JobDataSet As Integer = 1048
    Private Const is1049_JobConfigFile As Integer = 1049
    Private Const is1050_State As Integer = 1050
    Private Const is1051_CanParamBd As Integer = 1051
    Private Const is1052_SamplingMode As Integer = 1052
    Private Const is1807_FilesInClipboard As Integer = 1807
    Private Const is1954_Lan As Integer = 1954
    Private Const is1955_HDU As Integer = 1955

    ''' <summary>
    ''' Fills the session information: program version and date, dongle identifier, link state and
    ''' port, the unit's system and versions, the access rights of both dongle modes and the files
    ''' in use.
    ''' </summary>
    Public Sub ShowSessionInfo()
        Try
            lblShowVersion.Text = My.Application.Info.Version.ToString
            ' The date shown is the last write time of the running assembly's file on disk,
            ' formatted as a short date in the current culture, so copying or replacing that file
            ' changes it.
            lblShowDate.Text = IO.File.GetLastWriteTime(Reflection.Assembly.GetExecutingAssembly().Location).ToShortDateString
            lblShowIdentifier.Text = CStr(Hardlock.GetIdentifier)
            ' The link state text is language text 134 when bOnline is set and language text 132
            ' otherwise.
            lblShowState.Text = If(bOnline, sLanguage(134), sLanguage(132))
            ' wDefComm 0 gives a serial port name built from wPortNumber, so port 3 shows "COM3".
            ' The value 6 shows "UDP", and any other value shows "CAN".
            lblShowPort.Text = If(wDefComm = 0, "COM" & wPortNumber, If(wDefComm = 6, "UDP", "CAN"))
            ' The unit's system and version fields are filled only after bVersionInit is set.
            ' Otherwise they are emptied, so values from an earlier call do not stay on screen.
            If bVersionInit Then
                lblShowGovSystem.Text = sProperties.sSystemName
                lblShowHardVersion.Text = CStr(sVersion.lHardware)
                lblShowSoftVersion.Text = sProperties.sSoftwareVersionName
                lblShowUserSoftVersion.Text = CStr(sVersion.lUserSoftware)
            Else
                lblShowGovSystem.Text = ""
                lblShowHardVersion.Text = ""
                lblShowSoftVersion.Text = ""
                lblShowUserSoftVersion.Text = ""
            End If
            ' The access rights are read for mode 0 and then for mode 1, filling both sets of
            ' rights before the file and baud rate sections.
            GetAccessRights(0)
            GetAccessRights(1)
            ' The file section and the baud rate section come last, after the labels above are
            ' already set.
            ShowFileInfo()
            ShowBaudrate()
        Catch ex As Exception
            ' An exception in any step shows its full text, including the stack trace, and skips
            ' every later step. For example, a failure in GetAccessRights(0) leaves the version,
            ' state and port labels filled, but the second access mode, the file information and
            ' the baud rate are not updated.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
