' Imports a data-logger record configuration from an XML document into a new records collection
' for the form. BasicImportConfiguration walks the record elements under the records container and
' checks the file version and each record against the limits in oDataLoggerInfo. It uses
' ReadPropFromXml for single values and ReadEventInRecFromXml for numbered event entries. Every
' XPath is built from the name arrays in the fields below, so those arrays must be filled before
' an import runs. oDataRecordsNew is replaced, and its change handlers attached, only after every
' record has been read without an exception; any failure shows a message box and returns
' eResultProcess.WithError.
Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

    ''' <summary>
    ''' Element names used to build the import paths: index 0 is the records container, 1 the text
    ''' each record element name must contain, 2 and 4 the prefixes of numbered condition and event
    ''' elements, and 3 the parent of the version element.
    ''' </summary>
    Private sXmlStartName() As String
    ''' <summary>
    ''' Names of the four snapshot-only elements, read in this order: time before, time after,
    ''' snapshot size and snapshot count.
    ''' </summary>
    Private sXmlSnapshotsFields() As String
    ''' <summary>
    ''' Attribute names of an event element: 0 holds a standard event name, 1 a parameter number, 2
    ''' a packed index and flag value, and 3 a hexadecimal mask. The array length also caps how many
    ''' attributes an event element may have.
    ''' </summary>
    Private sXmlEventFields() As String
    ''' <summary>
    ''' Record child element names: 0 to 3 are id, time span, bit configuration and record size, 4
    ''' is the space-separated parameter list, and 5 is the duration read for non-snapshot records
    ''' in version 2.1 files.
    ''' </summary>
    Private sXmRecordFields() As String
    ''' <summary>
    ''' Index 0 names the space-separated event list, which is read only from version 1.1 files.
    ''' </summary>
    Private sXmEventsInRecFields() As String
    ''' <summary>
    ''' Index 0 is the document root element and index 1 the element holding the file version text.
    ''' </summary>
    Private sXmlFileField() As String


    ''' <summary>
    ''' Builds a complete RecordsInfo in a local variable and publishes it only at the end, so an
    ''' exception thrown while parsing leaves the previous configuration in place. ArgumentException
    ''' marks a file that does not fit the connected device and FormatException marks malformed
    ''' content; the catch blocks turn each into its own message.
    ''' </summary>
    Private Function BasicImportConfiguration(ByVal doc As Xml.XmlDocument) As eResultProcess
        Dim RInfo As New RecordsInfo
        Dim XmlNodes As Xml.XmlNodeList
        Dim XmlNode As Xml.XmlNode = Nothing
        Dim iCountRecordsInNode As Integer = 0
        Dim eXmlFileVers As eXmlFileVersion
        Dim tempStr As String = String.Empty
        Try
            'Определяем количество записей в файлне
            XmlNode = doc.SelectSingleNode("/" & sXmlFileField(0) & "/" & sXmlStartName(0))
            ' A missing node, missing attributes, or a non-numeric or zero count returns Correct
            ' early, so an empty import leaves oDataRecordsNew unchanged. Only the first attribute
            ' of the container is read as the count.
            If XmlNode Is Nothing OrElse XmlNode.Attributes Is Nothing Then
                Return eResultProcess.Correct
            End If
            If IsNumeric(XmlNode.Attributes(0).Value) = False Then
                Return eResultProcess.Correct
            Else
                If XmlNode IsNot Nothing Then
                    Integer.TryParse(XmlNode.Attributes(0).Value, iCountRecordsInNode)
                    If iCountRecordsInNode = 0 Then
                        Return eResultProcess.Correct
                    End If
                Else
                    Return eResultProcess.Correct
                End If

            End If

            ' The version text decides how time spans, bit configuration and events are read
            ' below. An unknown version or a missing text node counts as malformed data.
            XmlNode = doc.SelectSingleNode("/" & sXmlFileField(0) & "/" & sXmlStartName(3) & "/" & sXmlFileField(1))
            If XmlNode Is Nothing OrElse XmlNode.ChildNodes(0) Is Nothing Then Throw New FormatException

            Select Case Trim(XmlNode.ChildNodes(0).Value)

                Case "1.1"
                    eXmlFileVers = eXmlFileVersion._11
                Case "1.2"
                    eXmlFileVers = eXmlFileVersion._12
                Case "2.1"
                    eXmlFileVers = eXmlFileVersion._21
                Case Else
                    Throw New FormatException
            End Select
            ' A device with protocol version 0 cannot take version 2.1 files; this is reported as
            ' a device mismatch rather than as a format error.
            If oDataLoggerInfo.iVersOfProtocol = 0 Then If eXmlFileVers = eXmlFileVersion._21 Then Throw New ArgumentException

            XmlNodes = doc.SelectNodes("/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & "*")
            ' The declared count must equal the number of child elements. A mismatch raises a
            ' plain Exception, so it ends in the general read-error message.
            If Not XmlNodes.Count = iCountRecordsInNode Then Throw New Exception("")

            If XmlNodes.Count > oDataLoggerInfo.iMaxCountRecords Or iCountRecordsInNode > oDataLoggerInfo.iMaxCountRecords Then Throw New ArgumentException

            RInfo.oDataInfo = oDataLoggerInfo
            For Each XmlNode In XmlNodes
                ' Every child of the container must be a record element; any other element name
                ' aborts the whole import as malformed.
                If XmlNode.Name.Contains(sXmlStartName(1)) Then
                    'запись конфигурации
                    Dim RecInfo As New RecordInfo With {.dataRecords = RInfo}

                    ' ReadPropFromXml picks its parser from the current runtime type of each
                    ' property, and VB copies the converted value back into the property after the
                    ' ByRef call.
                    If Not ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmRecordFields(0), RecInfo.idRecord) Then Throw New FormatException
                    If Not ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmRecordFields(1), RecInfo.iTimeSpan) Then Throw New FormatException
                    If Not ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmRecordFields(2), RecInfo.iBitsConf) Then Throw New FormatException
                    If Not ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmRecordFields(3), RecInfo.iRecordSize) Then Throw New FormatException

                    RecInfo.iLevel = wAktLevel
                    Dim stempRec As Short
                    ' Older files store the time span as an index, which is converted here to a
                    ' time value. For devices with protocol above 0, the bit configuration is
                    ' rebuilt: the three-bit value at position 0 is copied, TimeUnit comes from
                    ' the converted time span, ConditionsOff comes from bit 8 of the old value,
                    ' and TypeOfRecord is set to 0.
                    If eXmlFileVers = eXmlFileVersion._12 Or eXmlFileVers = eXmlFileVersion._11 Then
                        RecInfo.iTimeSpan = DatalogerSettings.GetTimeByIndex(RecInfo.iTimeSpan)
                        If oDataLoggerInfo.iVersOfProtocol > 0 Then
                            'перводим UnitTime по binary ко времени в секундах
                            stempRec = 0
                            SetValueInBits(stempRec, 0, GetValueFromBits(RecInfo.iBitsConf, 0, 3))
                            SetValueOfBits(stempRec, eBitsConfiguration.TimeUnit, DatalogerSettings.GetUnitBytime(RecInfo.iTimeSpan))
                            SetValueOfBits(stempRec, eBitsConfiguration.ConditionsOff, GetValueFromBits(RecInfo.iBitsConf, 8, 1))
                            SetValueOfBits(stempRec, eBitsConfiguration.TypeOfRecord, 0)
                            RecInfo.iBitsConf = stempRec
                        End If
                    ElseIf eXmlFileVers >= eXmlFileVersion._21 Then

                    End If

                    ' Only version 2.1 files carry a condition duration, and only for records
                    ' whose type is not Snapshots; a missing value there is a format error.
                    If eXmlFileVers >= eXmlFileVersion._21 Then
                        If Not GetValueOfBits(RecInfo.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots Then
                            If Not ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmRecordFields(5), RecInfo.iDurationRecByCondition) Then Throw New FormatException
                        End If
                    End If
                    tempStr = ""
                    If ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmRecordFields(4), tempStr) = True Then
                        If Not tempStr.Equals(String.Empty) Then
                            ' The count is one less than the number of tokens, so the list is
                            ' expected to end with a space. "5 7 " splits into "5", "7" and "",
                            ' which gives icount 2 and reads parameters 5 and 7 at positions 1 and
                            ' 2.
                            Dim icount As Integer = tempStr.Split(New Char() {" "c}).Length - 1
                            For i As Integer = 1 To icount
                                Dim stemp As String = tempStr.Split(New Char() {" "c})(i - 1)

                                ' A non-numeric token fails the import, while unknown parameter
                                ' numbers and repeats are skipped silently. The position i is
                                ' still used as the key, so a skipped entry leaves a gap.
                                If Not IsNumeric(stemp) Then Throw New FormatException
                                Dim iNumbParam As Integer = CInt(stemp)
                                Dim stempName As Object = Nothing
                                If NumberExist(iNumbParam) Then
                                    If Not RecInfo.oNumParams.ContainsValue(CInt(stemp)) Then
                                        RecInfo.AddParam(i, CInt(stemp))
                                    End If
                                End If

                            Next
                        End If
                    End If

                    ' The limit is checked after the whole list is read, so too many known
                    ' parameters reject the file as not fitting the device.
                    If oDataLoggerInfo.iMaxCountParamsInRec < RecInfo.ParamsCount Then
                        Throw New ArgumentException

                    End If

                    ' Once the collection already holds a snapshot record,
                    ' isAllowAddNewSnapshotRecord must agree before any further record of either
                    ' type is accepted.
                    If oDataLoggerInfo.iVersOfProtocol > 0 Then
                        If RInfo.Length > 0 Then
                            Dim count As Integer = RInfo.oDataRecords.Count(Function(x)
                                                                                Return GetValueOfBits(x.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots
                                                                            End Function)
                            If count > 0 Then
                                If Not isAllowAddNewSnapshotRecord(RInfo) Then Throw New ArgumentException
                            End If

                        End If

                        ' Snapshot records need flash memory, may not use RAM, and must have a
                        ' time span between the device's allowed minimum index and 60 seconds.
                        ' Falling below the minimum is a device mismatch; going above 60 seconds
                        ' is a format error.
                        If GetValueOfBits(RecInfo.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots Then
                            If oDataLoggerInfo.iSizeOfFlash = 0 Then Throw New ArgumentException
                            If GetValueOfBits(RecInfo.iBitsConf, eBitsConfiguration.TypeMemory) = eTypeMemory.RAM Then Throw New ArgumentException
                            If DatalogerSettings.isTimeSpanLess(RecInfo.iTimeSpan, RecInfo.iTimeUnit, oDataLoggerInfo.iAllowIndexOfTimespan) Then Throw New ArgumentException
                            If DatalogerSettings.isTimeSpanGreater(RecInfo.iTimeSpan, RecInfo.iTimeUnit, TimeSpan.FromSeconds(60)) Then Throw New FormatException
                            If Not RInfo Is Nothing Then
                                If RInfo.Length > 0 Then
                                    Dim count As Integer = RInfo.oDataRecords.Count(Function(x)
                                                                                        Return GetValueOfBits(x.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots
                                                                                    End Function)
                                    ' Counts the snapshot records already added, not including
                                    ' this one, against iMaxCountRecords_1.
                                    If count > oDataLoggerInfo.iMaxCountRecords_1 Then Throw New FormatException
                                End If
                            End If

                            ' All four snapshot values are mandatory for a snapshot record.
                            If Not ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmlSnapshotsFields(0), RecInfo.iTimeBefore) Then Throw New FormatException
                            If Not ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmlSnapshotsFields(1), RecInfo.iTimeAfter) Then Throw New FormatException
                            If Not ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmlSnapshotsFields(2), RecInfo.iSnapshotsSize) Then Throw New FormatException
                            If Not ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmlSnapshotsFields(3), RecInfo.SnapshotsCount) Then Throw New FormatException

                        End If
                    End If

                    Dim iParamCount As Integer = oDataLoggerInfo.iMaxCountConditions

                    ' Conditions are looked up by numbered element names from 1 to the device
                    ' maximum. Absent or unreadable numbers are skipped, and each condition found
                    ' is stored under its number.
                    For i As Integer = 1 To iParamCount

                        tempStr = ""
                        Dim CondInfo As New ConditionInfo
                        If ReadConditionFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmlStartName(2) & i, CondInfo) Then RecInfo.AddCondition(i, CondInfo)

                    Next

                    tempStr = ""
                    ' Version 1.1 lists event names in one space-separated string, with the same
                    ' trailing-space count rule as the parameter list. Names that do not parse,
                    ' are not allowed for the device, or go past iMaxCountEventsInRec are dropped.
                    If eXmlFileVers = eXmlFileVersion._11 Then
                        If ReadPropFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmEventsInRecFields(0), tempStr) = True Then
                            If Not tempStr.Equals(String.Empty) Then
                                Dim icount As Integer = tempStr.Split(New Char() {" "c}).Length - 1
                                For i As Integer = 1 To icount
                                    Dim stemp As String = tempStr.Split(New Char() {" "c})(i - 1)
                                    Dim tempvar As Integer
                                    If [Enum].TryParse(Of EventsInRec)(stemp, tempvar) Then
                                        If oDataLoggerInfo.oAllowedEventsInRec.Contains(tempvar) And RecInfo.oEventsInRec.Count < oDataLoggerInfo.iMaxCountEventsInRec Then
                                            RecInfo.AddEventsRecord(tempvar, 0, 0, 0)
                                        End If
                                    End If
                                Next
                            End If
                        End If
                    ElseIf eXmlFileVers >= eXmlFileVersion._12 Then
                        Dim countEventsCustom As Integer = 0
                        Dim countEventsAll As Integer = 0

                        ' Later versions use numbered event elements, one slot for each possible
                        ' standard and custom event. Custom events (ParamNumber above 0) and
                        ' standard events are counted separately, and entries past either limit
                        ' are skipped instead of failing the import.
                        For i = 1 To oDataLoggerInfo.iMaxCountEventsInRec + oDataLoggerInfo.iCountCustomEvents
                            tempStr = ""
                            Dim tempEventsInRec As New RecordInfo.EventsRecord
                            If ReadEventInRecFromXml(doc, "/" & sXmlFileField(0) & "/" & sXmlStartName(0) & "/" & XmlNode.Name & "/" & sXmlStartName(4) & i, tempEventsInRec) Then
                                If tempEventsInRec.ParamNumber > 0 Then
                                    countEventsCustom += 1
                                    If countEventsCustom > oDataLoggerInfo.iCountCustomEvents Then Continue For

                                Else
                                    countEventsAll += 1
                                    If countEventsAll > oDataLoggerInfo.iMaxCountEventsInRec Then Continue For
                                End If
                                RecInfo.AddEventsRecord(tempEventsInRec)
                            End If
                        Next
                    End If

                    RInfo.Add(RecInfo)
                Else
                    Throw New FormatException
                End If
            Next

            ' The finished collection is published only here, and handlers are attached after it
            ' is complete.
            oDataRecordsNew = RInfo
            oDataRecordsNew.oDataInfo = oDataLoggerInfo

            For Each OneRecInfo As RecordInfo In oDataRecordsNew
                AddHandler OneRecInfo.ParamsOrConditionsCountChanged, AddressOf Record_ParamsCountChanged
            Next
            AddHandler oDataRecordsNew.RecordsCountChanged, AddressOf RecordsCountChanged
            Return eResultProcess.Correct

        Catch ex As System.IO.FileNotFoundException
            MsgBox(ex.Message)
            Return eResultProcess.WithError
        Catch ex As ArgumentException
            MsgBox(" Die Import-Datei passt nicht zu dieser Geräte")
            Return eResultProcess.WithError
        Catch ex As FormatException
            MsgBox(" Die Import-Datei enthält fehlerhafte Daten")
            Return eResultProcess.WithError
        Catch ex As Exception
            MsgBox("Ein Fehler beim Lesen der Import-Datei ist aufgetreten")
            Return eResultProcess.WithError
        End Try
    End Function

    ''' <summary>
    ''' Fills oEventInfo from one event element and returns True only when it describes an event the
    ''' device accepts. A standard event is given by name in attribute 0 and gets fixed defaults.
    ''' Otherwise attribute 1 names a parameter, and attributes 2 and 3 give the packed value and
    ''' hexadecimal mask of a custom event. Any exception, such as one from a missing attribute,
    ''' yields False.
    ''' </summary>
    Private Function ReadEventInRecFromXml(doc As Xml.XmlDocument, sRequest As String, ByRef oEventInfo As RecordInfo.EventsRecord) As Boolean
        Dim intTemp As Integer


        Dim stemp As String = sRequest

        Dim xmlNode As Xml.XmlNode = doc.SelectSingleNode(stemp)
        Try
            ReadEventInRecFromXml = True
            If xmlNode Is Nothing OrElse xmlNode.Attributes Is Nothing Then
                Return False
            End If
            ' An element with more attributes than there are known field names is rejected.
            If xmlNode.Attributes.Count > sXmlEventFields.Length Then Return False

            If xmlNode.Attributes(sXmlEventFields(0)) IsNot Nothing Then

                Dim sEventkind As String = xmlNode.Attributes(sXmlEventFields(0)).Value
                If [Enum].TryParse(Of EventsInRec)(sEventkind, intTemp) Then
                    If oDataLoggerInfo.oAllowedEventsInRec.Contains(intTemp) Then
                        oEventInfo.id = intTemp
                        oEventInfo.ParamNumber = 0
                        oEventInfo.Mask = 0
                        ' Standard events are stored with activation type 1 and state True, with
                        ' no parameter and no mask.
                        oEventInfo.iActivationType = 1
                        oEventInfo.bState = True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            ElseIf xmlNode.Attributes(sXmlEventFields(1)) IsNot Nothing Then
                Dim sActivationType As String
                Dim sEventKind As String

                sEventKind = xmlNode.Attributes(sXmlEventFields(1)).Value

                If Not Integer.TryParse(sEventKind, oEventInfo.ParamNumber) Then Return False

                Dim iNumbParam As Integer = oEventInfo.ParamNumber
                Dim stempName As Object = Nothing
                ' The parameter must exist on the device, checked with NumberExist just as for the
                ' record parameter list.
                If Not NumberExist(iNumbParam) Then
                    Return False

                End If
                sEventKind = ""

                sEventKind = xmlNode.Attributes(sXmlEventFields(3)).Value
                If Not Integer.TryParse(sEventKind, Globalization.NumberStyles.HexNumber, Nothing, oEventInfo.Mask) Then Return False

                ' Attribute 2 packs the custom event index above bit 2, the activation type in bit
                ' 0 and the state in bit 1. For 13 (binary 1101), the index is 1, so id becomes 1
                ' plus MaxIdEvents; the activation type is 1; and the state is 13 And 2 = 0, which
                ' gives False.
                If Not Integer.TryParse(CLng(xmlNode.Attributes(sXmlEventFields(2)).Value) >> 3, intTemp) Then Return False
                ' An index above iCountCustomEvents is refused, so ids stay within MaxIdEvents
                ' plus the custom event count.
                If intTemp > oDataLoggerInfo.iCountCustomEvents Then Return False
                oEventInfo.id = intTemp + DatalogerSettings.MaxIdEvents
                sActivationType = CLng(xmlNode.Attributes(sXmlEventFields(2)).Value) And 1
                If Not Integer.TryParse(sActivationType, oEventInfo.iActivationType) Then Return False
                sActivationType = CLng(xmlNode.Attributes(sXmlEventFields(2)).Value) And 2
                ' The And 2 result is 0 or 2, which converts to False or True when copied into
                ' bState.
                If Not Integer.TryParse(sActivationType, oEventInfo.bState) Then Return False
            Else
                Return False
            End If

        Catch ex As Exception
            ReadEventInRecFromXml = False
        End Try
    End Function

    ''' <summary>
    ''' Reads the text of the first child of the node at sRequest into oSetValue, choosing the
    ''' parser by the runtime type of the value passed in, so callers must pass an initialised
    ''' Integer, DateTime or String. Returns False for a missing node, an unsupported type, or text
    ''' that does not parse.
    ''' </summary>
    Private Function ReadPropFromXml(doc As Xml.XmlDocument, sRequest As String, ByRef oSetValue As Object) As Boolean
        Try

            Dim stemp As String = sRequest

            Dim xmlNode As Xml.XmlNode

            xmlNode = doc.SelectSingleNode(stemp)

            If xmlNode Is Nothing Then
                Return False

            Else
                ReadPropFromXml = False
                Dim type As Type = oSetValue.GetType

                If type.Equals(GetType(Integer)) Then 'int
                    If Integer.TryParse(xmlNode.ChildNodes(0).Value, oSetValue) Then

                        Return True
                    End If
                ElseIf type.Equals(GetType(DateTime)) Then 'datetime
                    If DateTime.TryParse(xmlNode.ChildNodes(0).Value, oSetValue) Then
                        Return True

                    End If
                ElseIf type.Equals(GetType(String)) Then 'string

                    ' An empty element has no child node, so ChildNodes(0) is Nothing and the
                    ' resulting exception is caught and returns False; callers treat that as no
                    ' value.
                    If xmlNode.ChildNodes(0).Value IsNot Nothing Then
                        oSetValue = xmlNode.ChildNodes(0).Value
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If

            End If

        Catch ex As Exception
            Return False
        End Try
    End Function



End Class
