' Keeps the settings of one data-logger record: numeric parameters, conditions and event entries.
' It also holds a shared table of selectable sampling intervals. RecordInfo raises
' ParamsOrConditionsCountChanged when its parameter or condition lists change size. It turns the
' protocol version, time unit and record size into bytes per sample and the time one record spans.
' EventsRecord packs an event's id, activation type and state into one bit configuration and reads
' it back. DatalogerSettings converts interval values to TimeSpan keys, formats them as text and
' finds their positions. SetTimeSpanList must fill the table before those lookups and before
' legacy-protocol durations give meaningful results.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Partial Class frmDataLogger
    Inherits HwParameters.BasicForm


    Partial Public Class RecordInfo : Implements IDataRecord

        ''' <summary>
        ''' The parameter count sets the size of every sample, so GetCountByteInSample and
        ''' CalcDurationbyRecord both depend on it.
        ''' </summary>
        Public ReadOnly Property ParamsCount As Integer Implements IDataRecord.ParamsCount
            Get
                Return oNumParams.Count
            End Get
        End Property

        Sub ClearConditionList()

            oConditions.Clear()
            ' Raised even when the list was already empty, so listeners refresh after every clear.
            RaiseEvent ParamsOrConditionsCountChanged(Me, Nothing)


        End Sub
        Sub ClearParamList()
            oNumParams.Clear()
            RaiseEvent ParamsOrConditionsCountChanged(Me, Nothing)


        End Sub

        ''' <summary>
        ''' Adds a new key or overwrites an existing one. The event is raised only for a new key,
        ''' because an overwrite leaves the count unchanged.
        ''' </summary>
        Public Sub AddParam(ByVal key As Integer, ByVal value As Integer)

            If oNumParams.ContainsKey(key) = False Then

                oNumParams.Add(key, value)

                RaiseEvent ParamsOrConditionsCountChanged(Me, Nothing)

            Else
                oNumParams(key) = value
            End If

        End Sub

        ''' <summary>
        ''' Raises the event even when the key was not present and nothing was removed.
        ''' </summary>
        Public Sub RemoveParam(ByVal key As Integer)

            If oNumParams Is Nothing Then Exit Sub
            oNumParams.Remove(key)
            RaiseEvent ParamsOrConditionsCountChanged(Me, Nothing)


        End Sub

        Public ReadOnly Property ConditionsCount As Integer
            Get
                Return oConditions.Count
            End Get
        End Property

        ''' <summary>
        ''' Unlike AddAddParam, the event fires only when the list goes from empty to one entry.
        ''' Listeners learn that conditions exist, not how many there are.
        ''' </summary>
        Public Sub AddCondition(ByVal key As Integer, ByVal value As ConditionInfo)

            oConditions.Add(key, value)
            If oConditions.Count = 1 Then
                RaiseEvent ParamsOrConditionsCountChanged(Me, Nothing)
            End If

        End Sub

        ''' <summary>
        ''' The event fires only when the list ends up empty, which is the counterpart of the
        ''' first-condition notification in AddCondition.
        ''' </summary>
        Public Sub RemoveCondition(ByVal key As Integer)

            If oConditions Is Nothing Then Exit Sub

            oConditions.Remove(key)
            If oConditions.Count = 0 Then
                RaiseEvent ParamsOrConditionsCountChanged(Me, Nothing)
            End If


        End Sub

        ''' <summary>
        ''' Bytes per sample are 5 fixed bytes, plus 2 per parameter, plus 2 when the time unit is
        ''' ms, plus 2 more when the protocol version is above 3. Example: 4 parameters in ms give 5
        ''' + 8 + 2 + 2 = 17 on version 4 and 15 on version 2. For version 0 or below the result
        ''' stays 0.
        ''' </summary>
        Public Function GetCountByteInSample() As Integer

            Dim result As Integer
            If dataRecords.oDataInfo.iVersOfProtocol > 3 Then

                result = 5 + ParamsCount * 2 + If(iTimeUnit = DatalogerSettings.eTimeUnit.ms, 2, 0) + 2

            ElseIf dataRecords.oDataInfo.iVersOfProtocol > 0 Then
                result = 5 + ParamsCount * 2 + If(iTimeUnit = DatalogerSettings.eTimeUnit.ms, 2, 0)


            End If

            Return result


        End Function


        ''' <summary>
        ''' Returns an empty TimeAndUnit when there are no parameters, no time span, or a zero
        ''' sample size. Otherwise the duration is whole samples times the interval.
        ''' </summary>
        Public Function CalcDurationbyRecord() As TimeAndUnit Implements IDataRecord.CalcDurationbyRecord
            Dim oDurationForRecord As New TimeAndUnit()
            Dim CountSampleinRecord As Integer
            If ParamsCount > 0 And iTimeSpan > 0 Then

                Dim iTimeValue As Int16 = IIf(iTimeUnit = DatalogerSettings.eTimeUnit.ms, 2, 0)
                ' Guards the integer divisions below, since GetCountByteInSample returns 0 for
                ' protocol version 0 or lower.
                If GetCountByteInSample() = 0 Then Return oDurationForRecord
                ' Kommunikation.GetValueFromBits reads the record-type field from iBitsConf, using
                ' the start bit and length stored for TypeOfRecord in oBitsInfo.
                If dataRecords.oDataInfo.iVersOfProtocol > 0 AndAlso Kommunikation.GetValueFromBits(iBitsConf, dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.TypeOfRecord).iIndexOfStartBit, dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.TypeOfRecord).iLength) = 1 Then
                    ' When the record-type bits equal 1, the snapshot area is taken out of the
                    ' record before counting samples. "\" divides as integers and drops any
                    ' partial sample.
                    ' Example: (1000 - 100) \ 15 = 60, while 1000 \ 15 = 66.
                    CountSampleinRecord = (iRecordSize - iSnapshotsSize) \ GetCountByteInSample()
                Else
                    CountSampleinRecord = iRecordSize \ GetCountByteInSample()

                End If

                ' Newer protocols carry the unit in the record itself. For version 0,
                ' GetUnitBytime returns 2 when iTimeSpan seconds is a key in the shared table, and
                ' 1 otherwise.
                If dataRecords.oDataInfo.iVersOfProtocol > 0 Then
                    oDurationForRecord.eUnit = iTimeUnit
                Else

                    oDurationForRecord.eUnit = DatalogerSettings.GetUnitBytime(iTimeSpan)
                End If

                ' Example: 60 samples with iTimeSpan 5 gives fTime 300, expressed in the unit
                ' chosen above.
                oDurationForRecord.fTime = CDbl(CountSampleinRecord) * iTimeSpan


                Return oDurationForRecord
            Else

                Return oDurationForRecord


            End If



        End Function

        Public ReadOnly Property EventsInRecCount As Integer
            Get
                Return oEventsInRec.Count
            End Get
        End Property

        ''' <summary>
        ''' Ids up to MaxIdEvents are the predefined events, and only entries whose bState is True
        ''' are counted.
        ''' </summary>
        Public ReadOnly Property ActiveEventsInRecCount As Integer
            Get
                Return oEventsInRec.Where(Function(x) x.id <= DatalogerSettings.MaxIdEvents And x.bState).Count()
            End Get
        End Property

        Public ReadOnly Property ActiveCustomEventsInRecCount As Integer
            Get
                ' Ids above MaxIdEvents are custom events, which are created from a bit
                ' configuration with an id offset.
                Return oEventsInRec.Where(Function(x) x.id > DatalogerSettings.MaxIdEvents And x.bState).Count()
            End Get
        End Property

        ''' <summary>
        ''' Matches on id alone and reports presence whether or not the event is active.
        ''' </summary>
        Public Function ItemEventsContains(ByVal idRecord As Integer, Optional ByVal iParamNumber As Integer = 0) As Boolean

            If oEventsInRec.FirstOrDefault(Function(x) x.id = idRecord) Is Nothing Then
                Return False
            Else
                Return True
            End If

        End Function

        ''' <summary>
        ''' An unknown id yields False, the same as an inactive event.
        ''' </summary>
        Public Function isItemEventsActive(ByVal idRecord As Integer) As Boolean

            Dim oEvent As EventsRecord = ItemEvent(idRecord)
            If oEvent IsNot Nothing Then
                Return oEvent.bState
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' By default the entry is only deactivated, so RestoreEvent can switch it back on. bFully
        ''' removes it from the list. An unknown id does nothing.
        ''' </summary>
        Public Sub RemoveEvent(ByVal idRecord As Integer, Optional ByVal bFully As Boolean = False)

            Dim oEvent As EventsRecord = oEventsInRec.FirstOrDefault(Function(x) x.id = idRecord)
            If oEvent IsNot Nothing Then
                oEvent.bState = False
                If bFully Then oEventsInRec.Remove(oEvent)
            End If

        End Sub

        Public Sub ClearEvents()

            ' Replaces the list with a new instance instead of clearing it. Any reference held to
            ' the old list keeps its items.
            oEventsInRec = New List(Of EventsRecord)
        End Sub

        Public Function ItemEvent(ByVal idRecord As Integer) As EventsRecord

            Return oEventsInRec.FirstOrDefault(Function(x) x.id = idRecord)
        End Function

        ''' <summary>
        ''' The id must already exist. Otherwise ItemEvent returns Nothing and setting bState throws
        ''' a NullReferenceException.
        ''' </summary>
        Public Sub RestoreEvent(ByVal idRecord As Integer)

            ItemEvent(idRecord).bState = True
        End Sub

        ''' <summary>
        ''' The new event is active. Nothing is returned when the id already exists, so callers can
        ''' tell a new entry from a duplicate.
        ''' </summary>
        Public Function AddEventsRecord(ByVal _id As Integer) As EventsRecord

            Dim oEvent As New EventsRecord(_id)
            If Not ItemEventsContains(_id) Then
                AddEvents(oEvent)
                Return oEvent
            Else
                Return Nothing
            End If

        End Function

        ''' <summary>
        ''' Adds the event with activation type and mask 0 and then marks it inactive. An existing
        ''' id is left untouched.
        ''' </summary>
        Public Sub AddEventsRecord(ByVal _id As Integer, ByVal sNameAndNumber As String)

            Dim oEvent As EventsRecord = AddEventsRecord(_id, sNameAndNumber, 0, 0)
            If oEvent IsNot Nothing Then oEvent.bState = False
        End Sub

        ''' <summary>
        ''' Builds the entry by decoding a packed bit configuration, so the id comes out offset by
        ''' MaxIdEvents.
        ''' </summary>
        Public Sub AddEventsRecord(ByVal _bitConf As Integer, ByVal iParamNumber As Integer, ByVal iMask As Integer)

            Dim oEvent As New EventsRecord(_bitConf, iParamNumber, iMask)
            AddEvents(oEvent)
        End Sub

        ''' <summary>
        ''' Every AddEventsRecord overload ends here. This is the single place that keeps ids unique
        ''' in oEventsInRec.
        ''' </summary>
        Private Function AddEvents(ByVal oInstance As EventsRecord) As EventsRecord

            If Not ItemEventsContains(oInstance.id) Then
                oEventsInRec.Add(oInstance)
                Return oInstance
            Else
                Return Nothing
            End If

        End Function

        Public Sub AddEventsRecord(ByVal oInstance As EventsRecord)

            ' A positive ParamNumber marks a custom event. It is re-encoded through BitConfig and
            ' decoded again, so only bit 0 of iActivationType survives. Example: id MaxIdEvents+3,
            ' type 1, active gives (3<<3) Or 3 = 27, which decodes back to the same id, type and
            ' state.
            If oInstance.ParamNumber > 0 Then
                AddEventsRecord(oInstance.BitConfig, oInstance.ParamNumber, oInstance.Mask)
            Else
                ' Predefined events keep every field, including bState, as given.
                AddEventsRecord(oInstance.id, oInstance.iActivationType, oInstance.ParamNumber, oInstance.Mask, oInstance.bState)
            End If

        End Sub

        ''' <summary>
        ''' Events added with an activation type start inactive, just like the name-and-number
        ''' overload.
        ''' </summary>
        Public Sub AddEventsRecord(ByVal _id As Integer, ByVal _ActivationType As Integer)

            Dim oEvent As New EventsRecord(_id, _ActivationType)
            oEvent.bState = False
            AddEvents(oEvent)
        End Sub

        Public Function AddEventsRecord(ByVal _id As Integer, ByVal sNameAndNumber As String, ByVal _ActivationType As Integer, ByVal iMask As Integer) As EventsRecord

            Dim iParamNumber As Integer = 0
            ' Takes the leading digits of the text as the parameter number, so "12 Temp" gives 12.
            ' Without leading digits the match is empty, TryParse fails and iParamNumber stays 0.
            If Regex.IsMatch(sNameAndNumber, "^\d*") Then Integer.TryParse(Regex.Match(sNameAndNumber, "^\d*").Value, iParamNumber)
            Dim oEvent As New EventsRecord(_id, _ActivationType, iParamNumber, iMask, True)
            Return AddEvents(oEvent)
        End Function

        Public Function AddEventsRecord(ByVal _id As Integer, ByVal _ActivationType As Integer, ByVal iParamNumber As Integer, ByVal iMask As Integer) As EventsRecord

            Dim oEvent As New EventsRecord(_id, _ActivationType, iParamNumber, iMask, True)
            Return AddEvents(oEvent)
        End Function

        ''' <summary>
        ''' The only overload that lets the caller set the initial state explicitly.
        ''' </summary>
        Public Function AddEventsRecord(ByVal _id As Integer, ByVal _ActivationType As Integer, ByVal iParamNumber As Integer, ByVal iMask As Integer, ByVal bisActive As Boolean) As EventsRecord

            Dim oEvent As New EventsRecord(_id, _ActivationType, iParamNumber, iMask, bisActive)
            Return AddEvents(oEvent)
        End Function

        ''' <summary>
        ''' An event entry belonging to a record. BitConfig is its packed form, and Equals compares
        ''' entries field by field.
        ''' </summary>
        <Serializable>
        Friend Class EventsRecord : Implements IEquatable(Of EventsRecord)

            Public Property id As Integer
            Public Property ParamNumber As Integer
            Public Property Mask As Integer
            Public Property iActivationType As Integer
            ''' <summary>
            ''' The active flag is stored as bit 1 of BitConfig and is read back from that bit by
            ''' the decoding constructor.
            ''' </summary>
            Friend Property bState As Boolean

            ''' <summary>
            ''' Low bits hold iActivationType, plus 2 when active. For custom events, the id minus
            ''' MaxIdEvents is shifted into bit 3 and up. Example: type 1, active, id MaxIdEvents+2
            ''' gives (2&lt;&lt;3) Or 3 = 19. Predefined events return only the low bits.
            ''' </summary>
            Public ReadOnly Property BitConfig As Integer
                Get
                    Dim iConf As Integer = CInt(iActivationType + If(bState, 2.0, 0.0))
                    If ParamNumber > 0 Then
                        Return (id - DatalogerSettings.MaxIdEvents) << 3 Or iConf
                    Else
                        Return iConf
                    End If
                End Get
            End Property

            Public Sub New()

            End Sub

            Public Sub New(ByVal _id As Integer, ByVal _ActivationType As Integer)
                Me.New(_id, _ActivationType, 0, 0, True)
            End Sub

            Public Sub New(ByVal _id As Integer)
                Me.New(_id, 0, 0, 0, True)
            End Sub

            ''' <summary>
            ''' Inverse of BitConfig: id comes from bits 3 and up plus MaxIdEvents, the activation
            ''' type from bit 0 and the state from bit 1.
            ''' </summary>
            Public Sub New(ByVal _bitConf As Integer, ByVal iParamNumber As Integer, ByVal iMask As Integer)
                id = (_bitConf >> 3) + DatalogerSettings.MaxIdEvents
                iActivationType = _bitConf And 1
                ParamNumber = iParamNumber
                Mask = iMask
                bState = (_bitConf And 2) > 0
            End Sub

            Public Sub New(ByVal _id As Integer, ByVal _ActivationType As Integer, ByVal iParamNumber As Integer, ByVal iMask As Integer, Optional ByVal bIsActive As Boolean = True)
                id = _id
                iActivationType = _ActivationType
                ParamNumber = iParamNumber
                Mask = iMask
                bState = bIsActive
            End Sub

            ''' <summary>
            ''' iActivationType and bState are compared only through BitConfig, so two entries whose
            ''' types differ only by bit 0 and the active flag can still compare equal.
            ''' </summary>
            Public Overloads Function Equals(ByVal oInstance As EventsRecord) As Boolean Implements IEquatable(Of EventsRecord).Equals

                If oInstance Is Nothing Then
                    Return False
                Else
                    If Not BitConfig = oInstance.BitConfig Then
                        Return False
                    ElseIf Not id = oInstance.id Then
                        Return False
                    ElseIf Not ParamNumber = oInstance.ParamNumber Then
                        Return False
                    ElseIf Not Mask = oInstance.Mask Then
                        Return False
                    Else
                        Return True
                    End If
                End If

            End Function

        End Class

        Public Delegate Sub FalseDataDetectedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Public Delegate Sub ParamsOrConditionsCountChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        '<———————————————— END ———————————————————>'

    End Class


    ''' <summary>
    ''' A condition on one parameter with two bound values. Its identity for equality is the bit
    ''' configuration, the parameter and the two bounds.
    ''' </summary>
    <Serializable>
    Public Class ConditionInfo : Implements IEquatable(Of ConditionInfo)

        Public Property idCondition As Integer
        Public Property iNumParam As Integer
        Public Property iBitsConf As Integer
        Public Property fLeftValue As Double
        Public Property fRightValue As Double
        ''' <summary>FlxConditions row that shows the condition (not part of the device data).</summary>
        Public Property iRowOnFlxGrid As Integer

        Public Sub New(ByVal id As Integer, ByVal iParam As Integer, ByVal iBit As Integer, ByVal fFirstValue As Double, ByVal fSecondValue As Double)
            idCondition = id
            iNumParam = iParam
            iBitsConf = iBit
            fLeftValue = fFirstValue
            fRightValue = fSecondValue
        End Sub

        Public Sub New()

        End Sub

        ''' <summary>
        ''' idCondition and iRowOnFlxGrid are not compared, so the same condition under a different
        ''' id or grid row counts as equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal oInstance As ConditionInfo) As Boolean Implements IEquatable(Of ConditionInfo).Equals

            If oInstance Is Nothing Then
                Return False
            Else
                If Not iBitsConf = oInstance.iBitsConf Then
                    Return False
                ElseIf Not iNumParam = oInstance.iNumParam Then
                    Return False
                ElseIf Not fLeftValue = oInstance.fLeftValue Then
                    Return False
                ElseIf Not fRightValue = oInstance.fRightValue Then
                    Return False
                Else
                    Return True
                End If
            End If

        End Function

        ''' <summary>
        ''' Sums only the fields that Equals compares, so equal conditions hash alike. CInt rounds
        ''' halves to even, so 2.5 contributes 2.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer

            Dim iHash As Integer
            iHash += iBitsConf + iNumParam + CInt(fLeftValue) + CInt(fRightValue)
            Return iHash
        End Function

    End Class


    Partial Public Class DatalogerSettings
        ''' <summary>
        ''' The largest value of the EventsInRec enum. Ids up to it are predefined events, and ids
        ''' above it are custom events.
        ''' </summary>
        Public Shared ReadOnly MaxIdEvents As Integer = [Enum].GetValues(GetType(EventsInRec)).Cast(Of Integer)().Max()
        ''' <summary>
        ''' Shared across all instances. The index-based helpers below rely on the dictionary's
        ''' enumeration order.
        ''' </summary>
        Private Shared oTimeSpan As Dictionary(Of TimeSpan, TimeSpanInfo)
        Sub New()

        End Sub
        ''' <summary>
        ''' Creates the dictionary before any shared member runs, so the Clear and lookup calls
        ''' never see Nothing.
        ''' </summary>
        Shared Sub New()

            oTimeSpan = New Dictionary(Of TimeSpan, TimeSpanInfo)
        End Sub
        ''' <summary>
        ''' Rebuilds the list from scratch. The Unknown unit falls back to seconds, so the first
        ''' entry's key is TimeSpan.Zero, which GetTextinArray leaves out.
        ''' </summary>
        Public Shared Sub SetTimeSpanList()


            oTimeSpan.Clear()
            ' The TimeSpan(Days, Hours, Minutes, Seconds, Milliseconds) Structure
            AddNewTimeSpan(0, eTimeUnit.Unknown)

            AddNewTimeSpan(100, eTimeUnit.ms)
            AddNewTimeSpan(250, eTimeUnit.ms)
            AddNewTimeSpan(500, eTimeUnit.ms)

            AddNewTimeSpan(1, eTimeUnit.s)
            AddNewTimeSpan(2, eTimeUnit.s)
            AddNewTimeSpan(5, eTimeUnit.s)
            AddNewTimeSpan(10, eTimeUnit.s)
            AddNewTimeSpan(30, eTimeUnit.s)
            AddNewTimeSpan(60, eTimeUnit.s)
            AddNewTimeSpan(120, eTimeUnit.s)
            AddNewTimeSpan(300, eTimeUnit.s)
            AddNewTimeSpan(600, eTimeUnit.s)
            AddNewTimeSpan(1800, eTimeUnit.s)
            AddNewTimeSpan(3600, eTimeUnit.s)
            ' Expressed in seconds: 7200 s gives a two-hour key, formatted as "2h".
            AddNewTimeSpan(2 * 3600, eTimeUnit.s)
            AddNewTimeSpan(4 * 3600, eTimeUnit.s)


        End Sub

        Public Shared Sub RemoveTimeSpan(ByVal _Timespan As TimeSpan)

            oTimeSpan.Remove(_Timespan)
        End Sub
        Public Shared Sub RemoveAllTimeSpan()

            oTimeSpan.Clear()
        End Sub
        Public Shared Sub RemoveTimeSpanByCondition(ByVal _Timespan As TimeSpan)


            ' Walks backwards because each removal shifts the positions that ElementAt would
            ' return for later entries. Example: a limit of 1 s drops 0, 100, 250 and 500 ms,
            ' while 1 s itself is kept.
            For ntimeSpan As Integer = oTimeSpan.Count - 1 To 0 Step -1
                If oTimeSpan.ElementAt(ntimeSpan).Key.CompareTo(_Timespan) < 0 Then
                    oTimeSpan.Remove(oTimeSpan.ElementAt(ntimeSpan).Key)
                End If
            Next


        End Sub

        ''' <summary>
        ''' Strictly greater, so a value equal to the limit returns False. The same rule holds for
        ''' the Less variant.
        ''' </summary>
        Public Shared Function isTimeSpanGreater(ByVal iValue As Integer, ByVal TimeUnit As eTimeUnit, ByVal _TimespanLimit As TimeSpan) As Boolean

            Return isTimeSpanGreaterLimit(ConvertValueToTimespan(iValue, TimeUnit), _TimespanLimit)
        End Function
        Public Shared Function isTimeSpanGreaterLimit(ByVal _Timespan As TimeSpan, ByVal _TimespanLimit As TimeSpan) As Boolean

            If TimeSpan.Compare(_Timespan, _TimespanLimit) > 0 Then
                Return True
            Else
                Return False
            End If

        End Function
        Public Shared Function isTimeSpanLess(ByVal iValue As Integer, ByVal TimeUnit As eTimeUnit, ByVal _TimespanLimit As TimeSpan) As Boolean

            Return isTimeSpanLessLimit(ConvertValueToTimespan(iValue, TimeUnit), _TimespanLimit)
        End Function
        Public Shared Function isTimeSpanLessLimit(ByVal _Timespan As TimeSpan, ByVal _TimespanLimit As TimeSpan) As Boolean
            If TimeSpan.Compare(_Timespan, _TimespanLimit) < 0 Then
                Return True
            Else
                Return False
            End If

        End Function

        Public Shared Sub AddNewTimeSpan(ByVal iNewValueTime As Integer, ByVal TimeUnit As eTimeUnit)
            If oTimeSpan Is Nothing Then
                oTimeSpan = New Dictionary(Of TimeSpan, TimeSpanInfo)
            End If


            ' Dictionary.Add throws on a duplicate key. Adding (1, h) after SetTimeSpanList fails
            ' because 3600 s is already present.
            oTimeSpan.Add(ConvertValueToTimespan(iNewValueTime, TimeUnit), New TimeSpanInfo(iNewValueTime, TimeUnit))



        End Sub
        ''' <summary>
        ''' Returns the stored raw number, not a duration: the 100 ms entry gives 100 and the 1 s
        ''' entry gives 1.
        ''' </summary>
        Public Shared Function GetTimeByIndex(ByVal lindex As Integer) As Integer

            Return oTimeSpan.ElementAt(lindex).Value.TimeValue
        End Function
        Public Shared Function GetUnitBytime(ByVal iValueTime As Integer) As Integer

            ' The value is always read as seconds. With the default table, 5 gives 2 and 7 gives
            ' 1.
            If oTimeSpan.ContainsKey(New TimeSpan(0, 0, 0, iValueTime)) = True Then

                Return 2
            Else

                Return 1
            End If


        End Function
        Public Shared Function ConvertValueToTimespan(ByVal iNewValueTime As Integer, ByVal TimeUnit As eTimeUnit) As TimeSpan

            If TimeUnit = eTimeUnit.s Then
                Return New TimeSpan(0, 0, 0, iNewValueTime)
            ElseIf TimeUnit = eTimeUnit.ms Then
                Return New TimeSpan(0, 0, 0, 0, iNewValueTime)
            ElseIf TimeUnit = eTimeUnit.h Then
                Return New TimeSpan(0, iNewValueTime, 0, 0, 0)
            Else
                ' Unknown and any other unit are treated as seconds.
                Return New TimeSpan(0, 00, 00, iNewValueTime)

            End If



        End Function
        ''' <summary>
        ''' A total of 65535 seconds is shown as "-----". Days are folded into hours, so 26 h 30 min
        ''' becomes "26h 30min". Each part is padded to width 2, so 1 h 5 min gives "1h  5min". A
        ''' zero span gives an empty string.
        ''' </summary>
        Public Shared Function ConvertTimeToDHMS(ByVal _Timespan As TimeSpan) As String

            Dim tTimespan As TimeSpan = _Timespan
            Dim result = String.Empty
            If tTimespan.TotalSeconds = 65535 Then
                Return "-----"
            Else


                If tTimespan.Days > 0 Then
                    result = String.Format("{0,2}h ", Fix(tTimespan.TotalHours))
                ElseIf tTimespan.Hours > 0 Then
                    result = String.Format("{0,2}h ", tTimespan.Hours)
                End If
                If tTimespan.Minutes > 0 Then result &= String.Format("{0,2}min ", tTimespan.Minutes)
                If tTimespan.Seconds > 0 Then result &= String.Format("{0,2}s ", tTimespan.Seconds)
                If tTimespan.Milliseconds > 0 Then result &= String.Format("{0,2}ms ", tTimespan.Milliseconds)

                Return result.Trim
            End If

        End Function
        Public Shared Function ConvertTimeToDHMS(ByVal eUnit As eTimeUnit, ByVal iValue As Integer) As String

            Return ConvertTimeToDHMS(ConvertValueToTimespan(iValue, eUnit))

        End Function
        Public Shared Function GetTextinArray() As String()
            ' The zero entry is skipped. When it comes first, as SetTimeSpanList adds it, text
            ' position i matches table position i+1 in GetIndex.
            Return oTimeSpan.Where(Function(y) y.Key <> TimeSpan.Zero).Select(Function(y) ConvertTimeToDHMS(y.Key)).ToArray()

        End Function
        ''' <summary>
        ''' Array.IndexOf returns -1 for an interval not in the table. An empty table returns 0, not
        ''' -1.
        ''' </summary>
        Public Shared Function GetIndex(ByVal iTimespan As Integer, ByVal TimeUnit As eTimeUnit) As Integer

            If oTimeSpan.Count > 0 Then
                Return Array.IndexOf(oTimeSpan.Keys.ToArray, ConvertValueToTimespan(iTimespan, TimeUnit))
            Else
                Return 0

            End If

        End Function


    End Class
End Class
