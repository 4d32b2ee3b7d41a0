' Form for configuring and reading a data logger over the controller link, kept in step with the
' connection state. Commands go out through SendData, which puts a subcommand character in front
' of the payload and passes the string to SendDataToRegler. ConnectionStatusChange drives the
' form's state. Going offline disables the command buttons and stops the entry-count timer. Going
' online rebuilds the logger list, offers to export unsaved edits, and reloads properties and
' comments for the selected tab. Edit mode, held in chkEdit, decides whether closing should prompt
' first.
Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

    ''' <summary>
    ''' InitDataLoggerFields runs after InitializeComponent, so the designer controls already exist
    ''' when it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        InitDataLoggerFields()
    End Sub

    Friend WithEvents tabRecord As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tabSnapShots As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents flxSnapShotsInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDuration As Label
    Friend WithEvents txtDuration As TextBox
    Friend WithEvents fraSnapshotsConf As GroupBox
    Friend WithEvents cmdDownLoadAll As Button
    Friend WithEvents cmdDownloadLast As Button
    Private WithEvents flxSnapShotsConfig As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fraSnapshotsInfo As GroupBox
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents StatusLblInfo As ToolStripStatusLabel
    Friend WithEvents cmdReadFile As Button
    Friend WithEvents tabRecordPriority As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tabRecSettings As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents fraInformationOfRecord As GroupBox
    Friend WithEvents fraSystemRecordInfo As GroupBox
    Friend WithEvents fraComment As GroupBox
    Friend WithEvents cmdMakeIdCurrent As Button
    Friend WithEvents lblCurrentId As Label
    Friend WithEvents cmbCollOfComments As ComboBox
    Friend WithEvents txtCurrentComment As TextBox
    Private WithEvents flxRecordSysInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdGetComment As Button
    Friend WithEvents flwPanelInfo As FlowLayoutPanel
    Friend WithEvents cmdGetSample As Button
    Friend WithEvents cmdComments As Button
    Friend WithEvents tabPathToFile As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tabBaseRecord As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents cmdFileNameEdit As Button
    Friend WithEvents lblExportPath As Label
    Friend WithEvents lblFileName As Label
    Friend WithEvents cmdBrowse As Button
    Friend WithEvents tabSnapshotRecord As C1.Win.C1Command.C1DockingTabPage
    Private WithEvents FlxMemoryInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblPathToFile As Label
    Friend WithEvents lblFilenamePattern As Label
    Friend WithEvents grbRecOrDatabase As System.Windows.Forms.GroupBox
    Friend WithEvents _optDataBase As System.Windows.Forms.RadioButton
    Friend WithEvents _optRec As System.Windows.Forms.RadioButton

    Private sMessageTitle As String
    ''' <summary>
    ''' Pending record configuration; it is exported when the connection comes back online while
    ''' edit mode is still checked.
    ''' </summary>
    Private oDataRecordsNew As RecordsInfo

    ''' <summary>
    ''' Reflects chkEdit: checked gives True, otherwise False.
    ''' </summary>
    Public ReadOnly Property isEditmodeActive() As String
        Get
            If chkEdit.Checked = True Then
                Return True
            Else
                Return False
            End If
        End Get

    End Property


    ''' <summary>
    ''' A negative version falls back to the result of GetInfoRecordLogger(False). Versions above 5
    ''' show a notice and return False. Versions 0 to 5 return True. For example, version 6 gives
    ''' False with the message, and version 3 gives True.
    ''' </summary>
    Public ReadOnly Property isDatalogerVersionCompatibility As Boolean
        Get
            Dim iVersion As Integer
            iVersion = GetDatalogerVersion()
            If iVersion < 0 Then
                If GetInfoRecordLogger(False) = True Then
                    Return True
                Else
                    Return False
                End If
            ElseIf iVersion > 5 Then
                NORROLIXMsgBox(Replace(sLanguage(1997), "xxx", sLanguage(1683)) & " " & Replace(sLanguage(1979), "xxx", "FenneVik").Replace("yyy", sLanguage(2001) & iVersion) & " " & Replace(sLanguage(2003), "xxx", "FenneVik"), MsgBoxStyle.Information, sLanguage(1683) & " " & sLanguage(2001) & 5, -1)
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' Closing prompts only while edit mode is checked; assigning this property has no effect.
    ''' </summary>
    Public Overrides Property PromptBevoreCloseForm As Boolean
        Get
            Return Me.chkEdit.Checked
        End Get

        Set(value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Sends subcommand 10 with a single zero character as its payload.
    ''' </summary>
    Private Function SendClearConfigurationCommand() As Integer
        Return SendData(10, ChrW(0))
    End Function

    ''' <summary>
    ''' The record id is sent as one character, so ChrW(idRecord) after subcommand 3.
    ''' </summary>
    Private Function SendRestartRecordCommand(ByVal idRecord As Integer) As Integer
        Return SendData(3, ChrW(idRecord))
    End Function

    ''' <summary>
    ''' Example: SendData(3, ChrW(7)) passes the two-character string ChrW(3) &amp; ChrW(7) to
    ''' SendDataToRegler, along with bOkIsNull unchanged.
    ''' </summary>
    Friend Function SendData(ByVal iSubCommand As Integer, ByVal sBytes As String, Optional ByVal bOkIsNull As Boolean = True) As Integer
        sBytes = ChrW(iSubCommand) & sBytes
        Return SendDataToRegler(sBytes, bOkIsNull)
    End Function

    ''' <summary>
    ''' Only four statuses are handled here; any other value leaves the form unchanged.
    ''' </summary>
    Public Sub ConnectionStatusChange(ByVal eStatus As Kommunikation.eCommStatus,
                                   Optional ByVal lParamChangeNumber As Integer = 0,
                                   Optional ByVal bParamChangeApply As Boolean = False)

        If eStatus = Kommunikation.eCommStatus.eParamAccessChange Then
            ' Without full access, editing, clearing and restarting are blocked. With full access,
            ' edit mode is re-enabled only if CheckLevel(0) passes.
            If bFullAccess = False Then
                cmdClearConf.Enabled = False
                chkEdit.Enabled = False
                cmdRestart.Enabled = False
            Else
                If CheckLevel(0) Then chkEdit.Enabled = True
                AllowEditConf()
            End If

        ElseIf eStatus = Kommunikation.eCommStatus.eChangeToOffline Then
            cmdComments.Enabled = False
            chkEdit.Enabled = False
            cmdGetSample.Enabled = False
            cmdClearConf.Enabled = False
            cmdRestart.Enabled = False
            cmdDownLoadAll.Enabled = False
            cmdDownloadLast.Enabled = False
            ' Snapshot buttons and the periodic entry-count polling are tied to a live link, so
            ' both are torn down when the link goes offline.
            ClearSnapshotButtonsList()
            tmrGetEntryCount.Stop()


        ElseIf eStatus = Kommunikation.eCommStatus.eChangeToOnline Then
            Call CreateListDatalogers()
            If CheckLevel(0) Then chkEdit.Enabled = True
            ' Edits made while offline survive the reconnect, so the user is asked whether to send
            ' oDataRecordsNew to the device now.
            If chkEdit.Checked Then
                If NORROLIXMsgBox(sLanguage(1722) & System.Environment.NewLine & sLanguage(1732), vbYesNo + vbInformation, sMessageTitle, -1) = vbYes Then
                    Call ExportConfiguration(oDataRecordsNew)
                End If
            End If
            ' Controls are re-parented for the current main tab before that tab's properties are
            ' fetched into them.
            SetParentForControlsByMainTabsChanged(tabMain.SelectedIndex)

            Call GetDatalogerProperties(tabMain.SelectedIndex)
            GetCommentsForDataloger()
            ' The handler is called directly because reselecting the same tab raises no change
            ' event, so tab 3 would otherwise keep stale data.
            If tabRecAdditions.SelectedIndex = 3 Then tabRecAdditions_SelectedIndexChanged(tabRecAdditions, Nothing)

            ShowMessageAboutErrorInPartitions()
        ElseIf eStatus = Kommunikation.eCommStatus.eVersionChange Then
            ' A version change closes the form rather than reusing state read from the previous
            ' version.
            Me.Form_Close()
        End If
    End Sub

End Class
