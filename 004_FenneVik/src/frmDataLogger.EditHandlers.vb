' Handles the data logger form's edit mode, device error checks and the prompt shown when the form
' opens, and holds the nested data types used for the logger configuration. Two record sets are
' shared: oDataRecords is the committed configuration and oDataRecordsNew is the edited copy.
' Leaving edit mode either commits the edited copy or restores the list from the committed one. A
' commit sends the configuration, then re-checks the device error bit and updates the tab tag, and
' only then reads the configuration back from the controller. Error styling of record buttons
' depends on the edit state and on whether the current dataloger is flagged with an error.
Imports FenneVik.frmDataLogger.DataLoggerInfo
Imports System.IO
Imports HwParameters

Partial Friend Class frmDataLogger
Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

#Region "Fields and Controls"

    ''' <summary>
    ''' Set to True by the database option and to False by the record option.
    ''' </summary>
    Private bSaveInDBFile As Boolean

#End Region


#Region "Methods"
    ''' <summary>
    ''' The handler sets the box state itself. Checked is treated as the request to leave edit mode
    ''' and ends unchecked, except when a dialog is cancelled, in which case edit mode stays on.
    ''' Unchecked enters edit mode and sets the box Checked.
    ''' </summary>
    Private Sub chkEdit_Click(sender As Object, e As EventArgs) Handles chkEdit.Click
        If chkEdit.CheckState = CheckState.Checked Then
            ' A prompt is only shown outside form initialisation and when the edited set has
            ' records, or is empty while the committed set is not. Example: 3 committed records
            ' and 0 edited ones still prompts, because everything was deleted. With 0 and 0 the
            ' form just leaves edit mode.
            If (Not bFormInit And oDataRecordsNew IsNot Nothing AndAlso (oDataRecordsNew.Length > 0 Or
                    (oDataRecordsNew.Length = 0 And oDataRecords.Length > 0))) Then
                If Not oDataRecords.Equals(oDataRecordsNew) Then

                    ' Yes commits and sends, No offers an export without sending, and Cancel
                    ' leaves everything as it is.
                    Dim res = NORROLIXMsgBox(sLanguage(1731) + Environment.NewLine + sLanguage(1730),
                                        vbExclamation + vbYesNoCancel, sMessageTitle, -1)
                    If res = vbYes Then
                        ' save to controller and reade configuration

                        oDataRecords = CType(oDataRecordsNew.Clone, RecordsInfo)
                        ' The event is marked NonSerialized, so the clone carries no subscribers
                        ' and the handler has to be attached again.
                        AddHandler oDataRecords.RecordsCountChanged, AddressOf RecordsCountChanged
                        InitializeGrids(chkEdit.Checked)
                        chkEdit.CheckState = CheckState.Unchecked
                        Dim saveInFile As Boolean = True
                        Dim oCheckNotify As List(Of String) = Nothing
                        If (SendConfiguration(saveInFile, oCheckNotify) = eResultProcess.Correct) Then
                            NORROLIXMsgBox(sLanguage(1729), vbExclamation, sMessageTitle, -1)
                        Else
                            NORROLIXMsgBox(sLanguage(1735), vbCritical, sMessageTitle, -1)
                        End If
                        ' Runs after the send so a dataloger whose error bit the device has
                        ' cleared loses its error tab mark before the configuration is read back.
                        ValidateErrorInConfiguration()

                        ReadConfiguration()
                        'no save in device
                    ElseIf res = vbNo Then

                        ' Yes exports the edited set, then both Yes and No refill the list from
                        ' the committed set, which drops the edits in the UI. Cancel keeps edit
                        ' mode.
                        Dim isExport As Integer = NORROLIXMsgBox(sLanguage(1722) + Environment.NewLine +
                                                                        sLanguage(1732),
                                                            vbInformation + vbYesNoCancel, sMessageTitle, -1)

                        If isExport = vbYes Then
                            chkEdit.CheckState = CheckState.Unchecked
                            InitializeGrids(chkEdit.Checked)
                            ExportConfiguration(oDataRecordsNew)
                            SetRecordsInfoInList(oDataRecords, True)
                            RecalcRecordSize()
                        ElseIf isExport = vbNo Then
                            SetRecordsInfoInList(oDataRecords, True)
                            chkEdit.CheckState = CheckState.Unchecked
                            RecalcRecordSize()
                        End If

                    End If
                Else
                    NORROLIXMsgBox(sLanguage(1729), vbExclamation, sMessageTitle, -1)
                    chkEdit.CheckState = CheckState.Unchecked
                    InitializeGrids(chkEdit.Checked)
                End If
            Else
                chkEdit.CheckState = CheckState.Unchecked
                InitializeGrids(chkEdit.Checked)
            End If
            ' After leaving edit mode, records with missing parameters get disabled buttons again.
            If (oMainInfoOfDatalogers.IsCurrentDatalogerWithError()) Then
                SetStyleForRecordsWithError(False)
            End If
        Else
            chkEdit.CheckState = CheckState.Checked
            ' Entering edit mode re-enables every record button so faulty records can be
            ' corrected.
            If (oMainInfoOfDatalogers.IsCurrentDatalogerWithError()) Then
                SetStyleForRecordsWithError(True)
            End If
            InitializeGrids(chkEdit.Checked)
        End If
    End Sub

    Private Sub ValidateErrorInConfiguration()
        ' The tab Tag carries an "Error" marker. Contains is late-bound on the Object Tag, and the
        ' CStr/CType round trip turns its result into a Boolean.
        Dim isCurrentDatalogerWithError As Boolean = CType(CStr(tabMain.SelectedTab.Tag.Contains("Error")), Boolean)
        If (isCurrentDatalogerWithError) Then
            If (Not CheckErrorInDatalogers(oMainInfoOfDatalogers.GetCurrentIdDataloger())) Then
                ' Once the device no longer reports an error, the tab is retagged as "Priority"
                ' plus the id, and the icons and texts are rebuilt.
                tabMain.SelectedTab.Tag = "Priority" & oMainInfoOfDatalogers.GetCurrentIdDataloger()
                SetIconsAndTextForMainTabs()
            End If
        End If
    End Sub

    ''' <summary>
    ''' bClose is set first so it is already True while the cmdClose click handler runs
    ''' synchronously.
    ''' </summary>
    Friend Sub Form_Close()
        bClose = True
        cmdClose.PerformClick()
    End Sub

    Private Function isRequireFileRewrite() As MsgBoxResult
        Return CType(NORROLIXMsgBox(sLanguage(870) & " " & sLanguage(2004), vbExclamation + vbYesNoCancel, "FenneVik", -1), MsgBoxResult)
    End Function

    ''' <summary>
    ''' Selects the dataloger, reads the one-bit field starting at bit 4 of the first state word as
    ''' the error flag, and stores it in oMainInfoOfDatalogers. Any exception returns False and
    ''' leaves the stored flag unchanged.
    ''' </summary>
    Private Function CheckErrorInDatalogers(iDatalogerId As Integer) As Boolean
        Dim currentStates As Integer() = New Integer(1) {}
        Try
            currentStates = SetCurrentDataloger(iDatalogerId)
            Dim isErrorInDataloger As Boolean = GetValueFromBits(currentStates(0), 4, 1) <> 0
            oMainInfoOfDatalogers.ErrorInConfOfDataloger(iDatalogerId, isErrorInDataloger)
            Return isErrorInDataloger
        Catch ex As Exception
            Return False
        End Try
    End Function

    Friend Function CheckActiveRecordsInDatalogers() As Boolean
        Dim haveRecordInDataloger As Boolean
        Dim currentStates As Integer() = New Integer(1) {}
        Dim datalogerId As Integer = 0

        ' For an active logger a send is tried first. Converted data or no new data counts as
        ' success. A save failure with a single dataloger is final, while any other outcome falls
        ' through to the per-dataloger loop.
        If bDataloggerActiv = True Then
            Select Case SendData(6, "", False)
                Case eConvertResults.DataConverted
                    Return True
                Case eConvertResults.NoNewData
                    Return True
                Case eConvertResults.SavetoFileFail
                    If oMainInfoOfDatalogers.DatalogersCount = 1 Then
                        Return False
                    End If
            End Select
        End If

        ' The loop ends only through a return, an active bit, or a state of -1. A send is tried
        ' for each dataloger visited, even inactive ones. Example: id 0 is inactive and its send
        ' fails, id 1 is active but its send fails too, so the loop exits and the result is False.
        Do While (Not haveRecordInDataloger)
            currentStates = SetCurrentDataloger(datalogerId)

            ' A state of -2 is treated as 0, meaning no active bit. A state of -1 ends the search
            ' as if a record had been found.
            If currentStates(0) = -2 Then
                currentStates(0) = 0
            End If

            If currentStates(0) <> -1 Then
                haveRecordInDataloger = GetValueFromBits(currentStates(0), eBitsConfiguration.bActiv, 1) <> 0
            Else
                haveRecordInDataloger = True
            End If
            Select Case SendData(6, "", False)
                Case eConvertResults.DataConverted
                    Return True
                Case eConvertResults.NoNewData
                    Return True
                Case eConvertResults.SavetoFileFail
            End Select
            datalogerId += 1
        Loop
        Return False
    End Function

    Private Sub cmdClickOpenFolder()
        ' An empty label means nothing has been exported yet, so no process is started.
        If (Not String.IsNullOrEmpty(lblExportPath.Text)) Then
            Process.Start(lblExportPath.Text)
        End If
    End Sub

    Private Sub frmDataLogger_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' The form is closed before the program download starts.
        If (ShowMessageAboutErrorInPartitions()) Then
            Me.Close()
            DownloadProgram(0, False)
        End If

    End Sub

    ''' <summary>
    ''' Returns True only if errors exist and the user answers Yes. With no erroneous dataloger no
    ''' dialog is shown and the result is False.
    ''' </summary>
    Private Function ShowMessageAboutErrorInPartitions() As Boolean
        Dim isDownLoad As Boolean
        Dim iCountDataloggersWithError As Integer = oMainInfoOfDatalogers.GetIdDatlogersWithError().Count()
        Dim sMessage As String = String.Empty
        Dim sDatalogersWithError() As String
        If (iCountDataloggersWithError > 0) Then
            ReDim sDatalogersWithError(iCountDataloggersWithError - 1)
            For i = 0 To iCountDataloggersWithError - 1
                ' Example: ids 2 and 5 give two entries, each made of the localized name, an
                ' underscore and the id, joined with ", " into the xxx placeholder. yyy becomes a
                ' line break.
                sDatalogersWithError(i) = sLanguage(1975) & "_" & oMainInfoOfDatalogers.GetIdDatlogersWithError()(i)
            Next
            Dim opaqueSoftwareVersion As New List(Of Integer)
            sMessage = sLanguage(2039).Replace("xxx", String.Join(", ", sDatalogersWithError)).Replace("yyy", Environment.NewLine)

            If GetOldSoftwareInformation(opaqueSoftwareVersion) Then
                Dim version As VersionStruct = New VersionStruct
                Dim systemProperty As SystemPropertyStruct
                Dim formatDate As String = String.Empty
                version.lHardware = opaqueSoftwareVersion.Item(0)
                version.lHardwareTyp = opaqueSoftwareVersion.Item(1)
                ' A hardware type of 0 falls back to the hardware value.
                If version.lHardwareTyp = 0 Then
                    version.lHardwareTyp = version.lHardware
                End If
                version.lSoftware = opaqueSoftwareVersion.Item(2)
                ' A nonzero fourth value replaces the software number and switches
                ' GetSystemProperties to its alternate mode.
                If opaqueSoftwareVersion.Item(3) <> 0 Then
                    version.lSoftware = opaqueSoftwareVersion.Item(3)
                    systemProperty = GetSystemProperties(version, True)
                Else
                    systemProperty = GetSystemProperties(version, False)
                End If

                formatDate = ConvertToDateString(opaqueSoftwareVersion.Item(4))
                ' zzz becomes ":" when device details follow and "." when they do not.
                sMessage = sMessage.Replace("zzz", ":") & Environment.NewLine
                ' The custom format inserts a literal dot: 1234 becomes "12.34" and 5 becomes
                ' "00.05". The date line is added only when the converted date string is
                ' non-empty.
                sMessage &= " " & sLanguage(266) & " " & systemProperty.sSystemName & Environment.NewLine &
                    sLanguage(268) & " " & version.lHardware.ToString("00\.00") & Environment.NewLine &
                    sLanguage(267) & " " & systemProperty.sSoftwareVersionName &
                    IIf(formatDate <> String.Empty, Environment.NewLine & sLanguage(140) & " " & formatDate, String.Empty)

            Else
                sMessage = sMessage.Replace("zzz", ".")
            End If

            If (NORROLIXMsgBox(sMessage & Environment.NewLine & sLanguage(2041), vbYesNo + vbExclamation, sMessageTitle, -1) = vbYes) Then
                isDownLoad = True
            Else
                isDownLoad = False
            End If

        Else
            ' nothing do
        End If

        Return isDownLoad
    End Function

    Private Function HaveRecordConfError(element As RecordInfo) As Boolean
        With element
            ' FirstOrDefault on a dictionary yields a default pair when nothing matches, so Value
            ' is 0 for numbers and Nothing for conditions. Number entries only count when their
            ' value is above 0.
            If .oNumParams.Where(Function(x) NumberExist(x.Value, Nothing) = False).FirstOrDefault.Value > 0 Then Return True
            If .oConditions.Where(Function(x) NumberExist(x.Value.iNumParam, Nothing) = False).FirstOrDefault.Value IsNot Nothing Then Return True

            ' Events with a parameter number of 0 or less are not checked.
            If .oEventsInRec.Where(Function(x) (x.ParamNumber > 0) And (NumberExist(x.ParamNumber, Nothing) = False)).FirstOrDefault IsNot Nothing Then Return True

            Return False
        End With
    End Function

    Private Sub ClearErrorsInRecord(element As RecordInfo)
        With element

            ' Keys are copied with ToArray before removing, because removing from a Dictionary
            ' while the Where query still enumerates it would throw.
            Dim iParamNumbersToDel() As Integer = .oNumParams.Where(Function(x) NumberExist(x.Value, Nothing) = False).Select(Function(x) x.Key).ToArray
            For Each iKey As Integer In iParamNumbersToDel
                .oNumParams.Remove(iKey)
            Next

            Dim iConditionsToDel() As Integer = .oConditions.Where(Function(x) NumberExist(x.Value.iNumParam, Nothing) = False).Select(Function(x) x.Key).ToArray
            For Each iKey As Integer In iConditionsToDel
                .oConditions.Remove(iKey)
            Next

            .oEventsInRec.RemoveAll(Function(x) (x.ParamNumber > 0) And (NumberExist(x.ParamNumber, Nothing) = False))

        End With
    End Sub

    Private Sub _optRec_Click(sender As Object, e As EventArgs) Handles _optRec.Click
        bSaveInDBFile = False
    End Sub

    Private Sub _optDataBase_Click(sender As Object, e As EventArgs) Handles _optDataBase.Click
        bSaveInDBFile = True
    End Sub

    ''' <summary>
    ''' Does nothing unless the current dataloger is flagged. In edit mode every record is treated
    ''' as error-free. Records without a button in the first button collection only get their
    ''' selection updated.
    ''' </summary>
    Private Sub SetStyleForRecordsWithError(isEditMode As Boolean)
        If oMainInfoOfDatalogers.IsCurrentDatalogerWithError() Then
            For Each oRecord As RecordInfo In oDataRecords
                With oRecord
                    Dim iIdRecord = .idRecord
                    Dim isWithError As Boolean
                    If isEditMode Then
                        isWithError = False
                    Else
                        isWithError = HaveRecordConfError(oRecord)
                    End If
                    Dim oButton As AS_module.HostedControl = CollButtonsInList(0).FirstOrDefault(Function(x) x.Key = iIdRecord).Value
                    If oButton IsNot Nothing Then oButton.Enabled = Not isWithError
                    SelectRecordsWithError(iIdRecord, isWithError)
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sends info request 43 and expects a length word of at least 12, then reads five values in
    ''' this order: hardware, hardware type, software, alternate software, date value. The list gets
    ''' entries only on success.
    ''' </summary>
    Private Function GetOldSoftwareInformation(info As List(Of Integer)) As Boolean
        GetInfo(43, 0, 0)
        If WaitForBytes(2, fGlobalTimeout) Then
            Dim iLength As Integer = ReadWord()
            If iLength >= 12 AndAlso WaitForBytes(iLength, fGlobalTimeout) Then
                info.Add(ReadWord())
                info.Add(ReadWord())
                info.Add(ReadWord())
                info.Add(ReadWord())
                info.Add(CInt(ReadLong()))
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

#End Region 'Methods

#Region "InnerClasses"

    ''' <summary>
    ''' Holds the start bit and length of one field, used as the values in oBitsInfo.
    ''' </summary>
    <Serializable>
    Public Class BitInfo
        Public iIndexOfStartBit As Short
        Public iLength As Short

        Public Sub New(Index As Short, Length As Short)
            iIndexOfStartBit = Index
            iLength = Length
        End Sub
    End Class

    <Serializable>
    Public Structure DataLoggerInfo
        Implements ISizeMemoryInfo

        ''' <summary>
        ''' Only this constructor creates the two collections. A default-constructed structure
        ''' leaves them Nothing and iMaxCountRecords at 0.
        ''' </summary>
        Public Sub New(NullDate As Date)
            TimeLastRecord = NullDate
            iMaxCountParamsInRec = 0
            iMaxCountRecords_1 = 0
            iMaxLevel = 0
            oAllowedEventsInRec = New List(Of Integer)
            oBitsInfo = New Dictionary(Of eBitsConfiguration, BitInfo)
        End Sub

        Public iMaxCountRecords As Short
        Public iMaxCountParamsInRec As Short
        Public iMaxCountRecords_1 As Short

        Public iAllowIndexOfTimespan As TimeSpan
        Public iMaxCountConditions As Integer
        Public iMaxCountEventsInRec As Integer
        Public iCountCustomEvents As Integer
        Public bUsbSupport As Boolean
        Public TimeLastRecord As Date
        Public iMaxLevel As Integer

        Public oAllowedEventsInRec As List(Of Integer)
        Property iSizeOfRam As Integer Implements ISizeMemoryInfo.iSizeOfRam
        Property iSizeOfFlash As Integer Implements ISizeMemoryInfo.iSizeOfFlash
        Property iSizeofUSB As Integer Implements ISizeMemoryInfo.iSizeofUSB
        Property iSizeSegmOfFlash As Integer Implements ISizeMemoryInfo.iSizeSegmOfFlash
        Property oBitsInfo As Dictionary(Of eBitsConfiguration, BitInfo) Implements ISizeMemoryInfo.oBitsInfo
        Property iVersOfProtocol As Integer Implements ISizeMemoryInfo.iVersOfProtocol
    End Structure

    Public Class TimeAndUnit
        Public eUnit As DatalogerSettings.eTimeUnit
        Public fTime As Double

        Public Sub New(eInputUnit As DatalogerSettings.eTimeUnit, fInputTime As Double)
            fTime = fInputTime
            eUnit = eInputUnit
        End Sub

        ''' <summary>
        ''' Leaves eUnit at its default and fTime at 0.
        ''' </summary>
        Public Sub New()
        End Sub
    End Class

    <Serializable>
    Public Structure DataEventsInfo
        Implements ISizeMemoryInfo

        ''' <summary>
        ''' Sets only the date, so oBitsInfo stays Nothing until it is assigned.
        ''' </summary>
        Public Sub New(NullDate As Date)
            TimeLastRecord = NullDate
        End Sub

        Public iMaxCountEvents As Integer
        Public iMaxCountParamsInRec As Short
        Public TimeLastRecord As Date

        Property iSizeOfRam As Integer Implements ISizeMemoryInfo.iSizeOfRam
        Property iSizeOfFlash As Integer Implements ISizeMemoryInfo.iSizeOfFlash
        Property iSizeofUSB As Integer Implements ISizeMemoryInfo.iSizeofUSB
        Property iSizeSegmOfFlash As Integer Implements ISizeMemoryInfo.iSizeSegmOfFlash
        Property oBitsInfo As Dictionary(Of eBitsConfiguration, BitInfo) Implements ISizeMemoryInfo.oBitsInfo
        Property iVersOfProtocol As Integer Implements ISizeMemoryInfo.iVersOfProtocol
    End Structure

    <Serializable>
    Public Class DataClone
        Implements ICloneable

        ''' <summary>
        ''' Deep copies through a binary serialization round trip. It needs the runtime type itself
        ''' to be marked Serializable, because the attribute is not inherited. A non-serializable
        ''' type, or any failure in the object graph, gives Nothing, and a failure also shows a
        ''' message box, so casting callers receive Nothing.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone

            Try
                Using memoryStream = New IO.MemoryStream()

                    If Me.GetType().IsSerializable Then
                        Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

                        formatter.Serialize(memoryStream, Me)

                        ' The stream must be rewound, otherwise Deserialize would start reading at
                        ' its end.
                        memoryStream.Position = 0

                        Return formatter.Deserialize(memoryStream)

                    Else
                        Return Nothing
                    End If

                End Using
            Catch ex As Exception

                MsgBox(ex.Message)
                Return Nothing
            End Try
        End Function
    End Class

    <Serializable>
    Partial Friend Class RecordsInfo
        Inherits DataClone
        Implements IEnumerable, IDataSetObject, IEquatable(Of RecordsInfo)

        Public oDataRecords() As RecordInfo

        ''' <summary>
        ''' Keeps subscribers such as the form out of the serialized graph, so clones start without
        ''' handlers.
        ''' </summary>
        <NonSerialized>
        Public Event RecordsCountChanged As RecordsCountChangedEventHandler
    End Class

#End Region 'InnerClasses

End Class
