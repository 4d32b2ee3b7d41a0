Imports System.Globalization
Imports System.Xml

Partial Friend Class frmDataLogger

    ''' <summary>
    ''' Holds the components that Dispose releases. It may be Nothing, which Dispose checks before
    ''' using it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>The designer part of the window: disposing it disposes its components (tmrGetEntryCount).</summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base class dispose even if releasing the components throws.
        Try
            ' Components are released only when disposing is True. A False call, as in the
            ' standard dispose pattern, leaves managed objects alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region "Configuration file (xml, cfgc)"
    ''' <summary>Attributes of a condition element (ReadConditionFromXml, BasicExportConfiguration).</summary>
    Private sXmlConditionFields() As String

    ''' <summary>
    ''' Element and attribute names of the configuration file, read by BasicImportConfiguration
    ''' and written by BasicExportConfiguration.
    ''' </summary>
    ''' <summary>
    ''' Fields the window needs before Load: the logger list, the byte buffer of dump files, the
    ''' empty record set, the memory and event names and the default file extension of recordings.
    ''' </summary>
    Private Sub InitDataLoggerFields()
        oMainInfoOfDatalogers = New MainInfoOfDatalogers()
        sInBuffer1 = New System.Text.StringBuilder()
        ' Both record sets keep the object oDataLoggerInfo refers to at this moment. A later
        ' assignment of a new DataLoggerInfo to the field, as GetInfoRecordLogger makes, does not
        ' change these oDataInfo references.
        oDataRecords = New RecordsInfo With {.oDataInfo = oDataLoggerInfo}
        oDataRecordsNew = New RecordsInfo With {.oDataInfo = oDataLoggerInfo}
        ' Enum.GetNames orders the names by their underlying values.
        sMemoryType = [Enum].GetNames(GetType(eTypeMemory))
        sCustomEvent = [Enum].GetName(GetType(EventsInRec), EventsInRec.CustomEvent)
        sFileExtensionByDefault = ".rec"
        ' The name arrays must be filled before any export or import, because those index into
        ' them.
        InitXmlNames()
    End Sub

    Private Sub InitXmlNames()
        ' The export and import code reach these names by array position, e.g. sXmRecordFields(1)
        ' is "TimeSpan". Reordering an array changes the file format.
        sXmlFileField = {"DataLogger", "Version"}
        sXmlStartName = {"Records", "Record", "Condition", "FileInfo", "Event"}
        sXmRecordFields = {"Id", "TimeSpan", "BitsConf", "RecordSize", "Params", "Duration"}
        sXmlSnapshotsFields = {"TimeBefore", "TimeAfter", "SnapshotsSize", "SnapshotsCount"}
        sXmEventsInRecFields = {"EventsInRec"}
        sXmlEventFields = {"Kind", "Param", "Config", "Mask"}
        sXmlConditionFields = {"Id", "Param", "Bits", "Left", "Right"}
    End Sub

    ''' <summary>Writes the records of odata as configuration file 2.1 (1.2 for protocol 0) and closes oWriter.</summary>
    Private Sub BasicExportConfiguration(ByVal odata As RecordsInfo, ByVal PathToExport As String, ByVal oWriter As XmlTextWriter)
        ' The writer is closed even when writing fails, and the exception still reaches the
        ' caller.
        Try
            oWriter.Formatting = Formatting.Indented
            oWriter.WriteStartDocument()
            oWriter.WriteStartElement(sXmlFileField(0))

            oWriter.WriteStartElement(sXmlStartName(0))
            oWriter.WriteAttributeString("Count", CStr(odata.Length))
            For Each oRecord As RecordInfo In odata
                ' Record elements are named by id, not by position, e.g. idRecord 2 gives
                ' "Record2".
                oWriter.WriteStartElement(sXmlStartName(1) & oRecord.idRecord)
                oWriter.WriteElementString(sXmRecordFields(0), CStr(oRecord.idRecord))
                ' files 1.x (protocol 0) carry the index of the period in the list of periods
                oWriter.WriteElementString(sXmRecordFields(1), CStr(If(oDataLoggerInfo.iVersOfProtocol > 0, oRecord.iTimeSpan, DatalogerSettings.GetIndex(oRecord.iTimeSpan, oRecord.iTimeUnit))))
                oWriter.WriteElementString(sXmRecordFields(2), CStr(oRecord.iBitsConf))
                oWriter.WriteElementString(sXmRecordFields(3), CStr(oRecord.iRecordSize))
                ' every number is followed by a space: the reader takes the tokens before the last space
                oWriter.WriteElementString(sXmRecordFields(4), String.Concat(oRecord.oNumParams.OrderBy(Function(x) x.Key).Select(Function(x) x.Value & " ")))
                oWriter.WriteElementString(sXmRecordFields(5), CStr(oRecord.iDurationRecByCondition))
                ' Snapshot fields need odata.oDataInfo set, protocol above 0 and TypeOfRecord
                ' Snapshots. The TimeSpan and Version choices read the field oDataLoggerInfo
                ' instead.
                If odata.oDataInfo IsNot Nothing AndAlso odata.oDataInfo.iVersOfProtocol > 0 AndAlso
                   GetValueOfBits(oRecord.iBitsConf, eBitsConfiguration.TypeOfRecord) = eTypeOfRecord.Snapshots Then
                    oWriter.WriteElementString(sXmlSnapshotsFields(0), CStr(oRecord.iTimeBefore))
                    oWriter.WriteElementString(sXmlSnapshotsFields(1), CStr(oRecord.iTimeAfter))
                    oWriter.WriteElementString(sXmlSnapshotsFields(2), CStr(oRecord.iSnapshotsSize))
                    oWriter.WriteElementString(sXmlSnapshotsFields(3), CStr(oRecord.SnapshotsCount))
                End If

                Dim iCondition As Integer = 0
                ' Conditions are numbered from 1 in key order, not by idCondition, which goes into
                ' the Id attribute. For example, keys 4 and 7 become Condition1 and Condition2.
                For Each kvCondition In oRecord.oConditions.OrderBy(Function(x) x.Key)
                    iCondition += 1
                    With kvCondition.Value
                        oWriter.WriteStartElement(sXmlStartName(2) & iCondition)
                        oWriter.WriteAttributeString(sXmlConditionFields(0), CStr(.idCondition))
                        oWriter.WriteAttributeString(sXmlConditionFields(1), CStr(.iNumParam))
                        oWriter.WriteAttributeString(sXmlConditionFields(2), CStr(.iBitsConf))
                        oWriter.WriteAttributeString(sXmlConditionFields(3), .fLeftValue.ToString(CultureInfo.InvariantCulture))
                        oWriter.WriteAttributeString(sXmlConditionFields(4), .fRightValue.ToString(CultureInfo.InvariantCulture))
                        oWriter.WriteEndElement()
                    End With
                Next

                ' iEvent counts only the events actually written, so the element numbers have no
                ' gaps.
                Dim iEvent As Integer = 0
                For Each oEvent In oRecord.oEventsInRec
                    ' A parameter event writes Param, Config and Mask but no Kind. Any other event
                    ' is written only if bState is set and its id is a defined EventsInRec member,
                    ' as Kind with the member name.
                    If oEvent.ParamNumber > 0 Then
                        iEvent += 1
                        oWriter.WriteStartElement(sXmlStartName(4) & iEvent)
                        oWriter.WriteAttributeString(sXmlEventFields(1), CStr(oEvent.ParamNumber))
                        oWriter.WriteAttributeString(sXmlEventFields(2), CStr(oEvent.BitConfig))
                        ' Hex writes no prefix, e.g. a Mask of 255 becomes "FF".
                        oWriter.WriteAttributeString(sXmlEventFields(3), Hex(oEvent.Mask))
                        oWriter.WriteEndElement()
                    ElseIf oEvent.bState AndAlso [Enum].IsDefined(GetType(EventsInRec), oEvent.id) Then
                        iEvent += 1
                        oWriter.WriteStartElement(sXmlStartName(4) & iEvent)
                        oWriter.WriteAttributeString(sXmlEventFields(0), [Enum].GetName(GetType(EventsInRec), oEvent.id))
                        oWriter.WriteEndElement()
                    End If
                Next
                ' Closes the Record element; the next line closes Records.
                oWriter.WriteEndElement()
            Next
            oWriter.WriteEndElement()

            oWriter.WriteStartElement(sXmlStartName(3))
            oWriter.WriteElementString(sXmlFileField(1), If(oDataLoggerInfo.iVersOfProtocol > 0, "2.1", "1.2"))
            oWriter.WriteEndElement()

            oWriter.WriteEndElement()
            oWriter.WriteEndDocument()
        Finally
            ' The caller's writer is closed here in every case, so it cannot be used after this
            ' call.
            oWriter.Close()
        End Try
    End Sub

    ''' <summary>Reads the condition element sRequest; False when it is missing or not readable.</summary>
    Private Function ReadConditionFromXml(ByVal doc As XmlDocument, ByVal sRequest As String, ByRef oCondInfo As ConditionInfo) As Boolean
        Try
            ' sRequest is an XPath expression, and no match gives Nothing. An invalid expression
            ' throws and ends in the Catch.
            Dim xmlNode As XmlNode = doc.SelectSingleNode(sRequest)
            If xmlNode Is Nothing OrElse xmlNode.Attributes Is Nothing Then Return False
            Dim oAttr As XmlAttributeCollection = xmlNode.Attributes
            ' Param is the only required attribute. A missing or unparsable optional attribute
            ' leaves that member of oCondInfo unchanged.
            If oAttr(sXmlConditionFields(1)) Is Nothing Then Return False

            Dim iValue As Integer
            ' oCondInfo is ByRef, so idCondition may already be overwritten when the Param checks
            ' below return False.
            If oAttr(sXmlConditionFields(0)) IsNot Nothing AndAlso Integer.TryParse(oAttr(sXmlConditionFields(0)).Value, iValue) Then oCondInfo.idCondition = iValue
            If Not Integer.TryParse(oAttr(sXmlConditionFields(1)).Value, iValue) Then Return False
            ' Only parameter numbers that NumberExist accepts are kept.
            If Not NumberExist(iValue) Then Return False
            oCondInfo.iNumParam = iValue
            If oAttr(sXmlConditionFields(2)) IsNot Nothing AndAlso Integer.TryParse(oAttr(sXmlConditionFields(2)).Value, iValue) Then oCondInfo.iBitsConf = iValue
            Dim fValue As Double
            ' Parsing with InvariantCulture matches the export, so "1.5" reads back as 1.5
            ' whatever the user's locale.
            If oAttr(sXmlConditionFields(3)) IsNot Nothing AndAlso Double.TryParse(oAttr(sXmlConditionFields(3)).Value, NumberStyles.Float, CultureInfo.InvariantCulture, fValue) Then oCondInfo.fLeftValue = fValue
            If oAttr(sXmlConditionFields(4)) IsNot Nothing AndAlso Double.TryParse(oAttr(sXmlConditionFields(4)).Value, NumberStyles.Float, CultureInfo.InvariantCulture, fValue) Then oCondInfo.fRightValue = fValue
            Return True
        Catch ex As Exception
            ' Any exception, from a bad XPath or a bad attribute value, gives False, like a
            ' missing element.
            Return False
        End Try
    End Function
#End Region

End Class
