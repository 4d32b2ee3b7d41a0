' Holds a data logger's record configuration as an array of RecordInfo objects inside RecordsInfo,
' which finds records by a numeric id parsed from a string key or by position, grows and shrinks
' the array, and compares two sets field by field. Each RecordInfo packs its level, comment id and
' time unit into the integer iBitsConf. Decoding those fields needs the dataRecords
' back-reference, whose oDataInfo gives each field's start bit and length. Clear raises
' RecordsCountChanged with the remaining count, and setting isExistFalseData raises
' FalseDataDetected. Two sets are equal only when their memory info and every record, in the same
' order, match.
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.Win32
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary

Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements AS_module.IMethodByName

#Region "Classes for processing of binary data"

    Partial Friend Class RecordsInfo
        Inherits DataClone
        Implements IEquatable(Of RecordsInfo)
        Implements System.Collections.IEnumerable
        Implements IDataSetObject

        ''' <summary>
        ''' Only grows or shrinks the array and keeps existing entries. Example: Length 3 and iCount
        ''' 5 gives iStart 3, the array grows to 5 slots, and slots 3 and 4 get fresh RecordInfo
        ''' objects. iCount 0 leaves an empty array. New entries get no dataRecords back-reference,
        ''' so their bit-field properties read 0 until one is assigned.
        ''' </summary>
        Public Sub Resize(iCount As Integer)
            If iCount > Me.Length Then
                Dim iStart As Integer = 0
                ' When the array is still Nothing, filling starts at slot 0, so every slot of the
                ' new array gets a record.
                If oDataRecords IsNot Nothing Then iStart = oDataRecords.Length
                ReDim Preserve oDataRecords(iCount - 1)

                For i As Integer = iStart To oDataRecords.Length - 1
                    oDataRecords(i) = New RecordInfo
                Next
            ElseIf iCount < Me.Length Then
                ReDim Preserve oDataRecords(iCount - 1)
            End If
        End Sub
        ''' <summary>
        ''' Me.Length is read before the ReDim, so the array grows by exactly one. When the array is
        ''' Nothing, Length is 0 and a one-slot array is made. The record's dataRecords is not set
        ''' here and no count event is raised.
        ''' </summary>
        Public Sub Add(oNewElement As RecordInfo)
            ReDim Preserve oDataRecords(Me.Length)
            ' After the ReDim, Me.Length already counts the new slot, so Length - 1 is the last
            ' index.
            oDataRecords(Me.Length - 1) = oNewElement
        End Sub
        ''' <summary>
        ''' Removes every record whose idRecord equals the id after the key's first two characters.
        ''' A key such as "xx12" removes id 12. RecordsCountChanged is raised even when nothing was
        ''' removed or the key did not parse.
        ''' </summary>
        Public Sub Clear(sKey As String)
            Dim id As Integer
            If Integer.TryParse(sKey.Substring(2), id) Then
                If id > 0 Then
                    oDataRecords = oDataRecords.Where(Function(x) x.idRecord <> id).ToArray()
                End If
            End If
            RaiseEvent RecordsCountChanged(Me, New newEventArgs(oDataRecords.Count))
        End Sub

        ''' <summary>
        ''' Looks the record up by its string key through Getindex. The getter returns Nothing for
        ''' an unknown key, and the setter then does nothing, so it can replace an existing record
        ''' but never add one.
        ''' </summary>
        Default Public Property Item(sKey As String) As RecordInfo
            Get
                Dim iIndex As Integer = Me.Getindex(sKey)
                If iIndex > -1 Then
                    Return oDataRecords(iIndex)
                End If
                Return Nothing
            End Get
            Set(value As RecordInfo)
                Dim iIndex As Integer = Me.Getindex(sKey)
                If iIndex > -1 Then oDataRecords(iIndex) = value
            End Set
        End Property
        ''' <summary>
        ''' Read-only access by array position. Indexes outside 0 to Length - 1 return Nothing
        ''' instead of throwing.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Integer) As RecordInfo
            Get
                If (index > -1) And (index < oDataRecords.Length) Then
                    Return oDataRecords(index)
                End If
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' The first two characters of the key are skipped and the rest must parse as a positive
        ''' integer id. Returns -1 for a non-numeric or non-positive id or a Nothing array,
        ''' otherwise the index of the first record with that idRecord, or -1 if none has it.
        ''' </summary>
        Private Function Getindex(sKey As String) As Integer
            Dim id As Integer
            If Integer.TryParse(sKey.Substring(2), id) Then
                If (id > 0) And (oDataRecords IsNot Nothing) Then
                    Return Array.FindIndex(oDataRecords, Function(x1) IIf(x1.idRecord = id, True, False))
                End If
            End If
            Return -1
        End Function

        ''' <summary>
        ''' Equality goes to CompareInstances, which returns False for any type other than
        ''' RecordsInfo.
        ''' </summary>
        Public Overrides Function Equals(obj As Object) As Boolean
            If obj Is Nothing Then
                Return False
            End If
            Dim p As RecordsInfo
            p = TryCast(obj, RecordsInfo)
            If p Is Nothing Then
                Return False
            End If
            Return Me.CompareInstances(p)
        End Function
        Public Overloads Function Equals(oInstance As RecordsInfo) As Boolean Implements IEquatable(Of RecordsInfo).Equals
            If oInstance Is Nothing Then
                Return False
            End If
            Return Me.CompareInstances(oInstance)
        End Function
        ''' <summary>
        ''' Sums, over every record, iBitsConf, the three counts and the iBitsConf of each
        ''' condition. Record order does not change the sum.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            Dim iHash As Integer
            For Each oRec In oDataRecords
                iHash += oRec.iBitsConf + oRec.ConditionsCount + oRec.oConditions.Sum(Function(x) x.Value.iBitsConf) + oRec.EventsInRecCount + oRec.ParamsCount
            Next
            Return iHash
        End Function
        ''' <summary>
        ''' Checks, in order, the memory info sizes, the record count, and then each record against
        ''' the one at the same position in the other set. Records in a different order compare
        ''' unequal.
        ''' </summary>
        Private Function CompareInstances(oInstance As RecordsInfo) As Boolean
            Try
                ' The infos are compared by value: a copy made by Clone holds copies of the info's lists.
                With oInstance.oDataInfo
                    If .iVersOfProtocol <> Me.oDataInfo.iVersOfProtocol Or .iSizeOfRam <> Me.oDataInfo.iSizeOfRam Or .iSizeOfFlash <> Me.oDataInfo.iSizeOfFlash Or
                        .iSizeofUSB <> Me.oDataInfo.iSizeofUSB Or .iSizeSegmOfFlash <> Me.oDataInfo.iSizeSegmOfFlash Then Return False
                End With
                If (oInstance.oDataRecords.Length <> Me.oDataRecords.Length) Then Return False

                For iOrder As Integer = 0 To oDataRecords.Count - 1
                    With oDataRecords(iOrder)
                        ' Uses the integer indexer, so the other record is read by position, not
                        ' by id.
                        Dim oOther As RecordInfo = oInstance(iOrder)

                        If (.idRecord <> oOther.idRecord) Then Return False
                        If (.iTimeSpan <> oOther.iTimeSpan) Then Return False
                        If (.iRecordSize <> oOther.iRecordSize) Then Return False

                        If (.iBitsConf <> oOther.iBitsConf) Then Return False
                        If (.iLevel <> oOther.iLevel) Then Return False

                        If (.ParamsCount <> oOther.ParamsCount) Then Return False
                        If (.ConditionsCount <> oOther.ConditionsCount) Then Return False
                        If (.EventsInRecCount <> oOther.EventsInRecCount) Then Return False

                        If (.iTimeAfter <> oOther.iTimeAfter) Then Return False
                        If (.iTimeBefore <> oOther.iTimeBefore) Then Return False
                        If (.SnapshotsCount <> oOther.SnapshotsCount) Then Return False
                        If (.iSnapshotsSize <> oOther.iSnapshotsSize) Then Return False
                        If (.iDurationRecByCondition <> oOther.iDurationRecByCondition) Then Return False

                        ' сравнение словаря параметров
                        Dim oOrdNumParams = From x In .oNumParams Order By x.Key
                        Dim oOrdNumParamsInstance = From x In oOther.oNumParams Order By x.Key
                        If Not oOrdNumParams.SequenceEqual(oOrdNumParamsInstance) Then Return False

                        '  сравнение словаря условий и времени активности
                        For Each oConds In (From x In .oConditions Order By x.Value.idCondition)
                            ' A condition key missing from the other record makes the dictionary
                            ' lookup throw, and the Catch below turns that into False.
                            If Not oConds.Value.Equals(oOther.oConditions(oConds.Key)) Then Return False
                        Next

                        '   сравнение списка переключений состояния событий
                        For Each oEvInR In .oEventsInRec
                            ' Events are matched by their id through ItemEvent on the other
                            ' record.
                            If Not oEvInR.Equals(oOther.ItemEvent(oEvInR.id)) Then Return False
                        Next

                    End With
                Next iOrder

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Carries the number of records left after a change.
        ''' </summary>
        Friend Class newEventArgs
            Inherits EventArgs
            Friend ReadOnly RecordsCount As Integer

            Public Sub New(iCount As Integer)
                Me.RecordsCount = iCount

            End Sub
        End Class

        Public Delegate Sub RecordsCountChangedEventHandler(sender As Object, e As newEventArgs)

        Public ReadOnly Property Length As Integer Implements IDataSetObject.Length
            Get
                ' Reports 0 while no array has been made, so callers can test Length before
                ' anything is added.
                Return If(Me.oDataRecords IsNot Nothing, Me.oDataRecords.Length, 0)
            End Get
        End Property
        Private Function GetEnumerator() _
            As System.Collections.IEnumerator Implements _
            System.Collections.IEnumerable.GetEnumerator

            ' Gives an empty enumerator when there are no records, so For Each over the set works
            ' before the first Resize or Add.
            If Me.oDataRecords Is Nothing Then
                Return Enumerable.Empty(Of RecordInfo)().GetEnumerator()
            End If
            Return Me.oDataRecords.GetEnumerator()

        End Function
        ''' <summary>
        ''' Builds a new array typed as the interface, holding the same record objects, so changes
        ''' made through it reach the records in the set.
        ''' </summary>
        Public Function ToArray() As IDataRecord() Implements IDataSetObject.ToArray
            Dim arrToReturn(oDataRecords.Length - 1) As IDataRecord
            For iIndex As Integer = 0 To oDataRecords.Length - 1
                arrToReturn(iIndex) = oDataRecords(iIndex)
            Next iIndex
            Return arrToReturn
        End Function

        Public Property oDataInfo As ISizeMemoryInfo Implements IDataSetObject.oDataInfo


    End Class

    <Serializable()>
    Partial Public Class RecordInfo
        Implements IDataRecord

        Public Property idRecord As Integer Implements IDataRecord.idRecord
        Public Property iTimeSpan As Integer
        Public Property iBitsConf As Integer Implements IDataRecord.iBitsConf
        Public Property iRecordSize As Integer Implements IDataRecord.iRecordSize
        Public Property iSnapshotsSize As Integer
        Public Property iCurrentSnapshotId As Integer

        ''' <summary>
        ''' Nothing means the flag has never been assigned. The getter reports that as False.
        ''' </summary>
        Private isContainFalseData As Boolean?
        Public Property isExistFalseData As Boolean
            Get
                If (isContainFalseData.HasValue) Then Return isContainFalseData.Value
                Return False
            End Get
            Set(value As Boolean)
                ' The comparison with Nothing yields no value, so OrElse also checks for Nothing.
                ' As a result, the first assignment raises FalseDataDetected even when it is
                ' False, and after that the event is raised only on a change.
                If isContainFalseData <> value OrElse isContainFalseData Is Nothing Then
                    isContainFalseData = value
                    RaiseEvent FalseDataDetected(Me, Nothing)
                End If
            End Set
        End Property
        Public Property colSnapshotStatus As List(Of Integer)
        Public Property iTimeBefore As Integer
        Public Property iTimeAfter As Integer
        Public Property iDurationRecByCondition As Integer
        Public Property fOccupancy As Single
        ''' <summary>
        ''' Setting the count replaces colSnapshotStatus with a new list of that many -1 entries, so
        ''' any earlier statuses are lost. For example, 3 gives [-1, -1, -1], and 0 or less gives an
        ''' empty list.
        ''' </summary>
        Public Property SnapshotsCount As Integer
            Get
                Return iSnapshotsCount
            End Get
            Set(value As Integer)
                iSnapshotsCount = value
                colSnapshotStatus = New List(Of Integer)
                For index = 0 To value - 1
                    colSnapshotStatus.Add(-1)
                Next
            End Set
        End Property
        Private iSnapshotsCount As String
        ''' <summary>
        ''' With a protocol version above 0, the time unit is read from the TimeUnit bits of
        ''' iBitsConf: 0 is ms, 1 is s, 2 is h, 3 is d, and any other value is s. With version 0, it
        ''' is derived from iTimeSpan. Without a back-reference, it is s.
        ''' </summary>
        Public ReadOnly Property iTimeUnit As DatalogerSettings.eTimeUnit
            Get
                Dim iTimeUnitValue = 0
                If Me.dataRecords IsNot Nothing Then
                    If Me.dataRecords.oDataInfo.iVersOfProtocol > 0 Then
                        iTimeUnitValue = Kommunikation.GetValueFromBits(Me.iBitsConf,
                                                 Me.dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.TimeUnit).iIndexOfStartBit,
                                                 Me.dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.TimeUnit).iLength)
                        Select Case iTimeUnitValue
                            Case 0
                                Return DatalogerSettings.eTimeUnit.ms
                            Case 1
                                Return DatalogerSettings.eTimeUnit.s
                            Case 2
                                Return DatalogerSettings.eTimeUnit.h
                            Case 3
                                Return DatalogerSettings.eTimeUnit.d
                            Case Else
                                Return DatalogerSettings.eTimeUnit.s
                        End Select
                    End If
                    Return DatalogerSettings.GetUnitBytime(Me.iTimeSpan)
                End If

                Return DatalogerSettings.eTimeUnit.s
            End Get

        End Property

        ''' <summary>
        ''' Reads the Level bits of iBitsConf through the layout of the owning set and gives 0
        ''' without a back-reference. The setter changes iBitsConf only when both dataRecords and
        ''' its oDataInfo exist, and otherwise drops the value.
        ''' </summary>
        Public Property iLevel As Integer
            Get
                Dim iLevelValue As Integer = 0
                If Me.dataRecords IsNot Nothing Then
                    iLevelValue = Kommunikation.GetValueFromBits(Me.iBitsConf,
                                              Me.dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.Level).iIndexOfStartBit,
                                              Me.dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.Level).iLength)
                End If
                Return iLevelValue
            End Get
            Set(value As Integer)
                Dim iValueInBits As Integer = 0
                If (Me.dataRecords IsNot Nothing) AndAlso (Me.dataRecords.oDataInfo IsNot Nothing) Then
                    ' Only the start bit of the field is passed here, not its length.
                    iValueInBits = Kommunikation.SetValueInBits(iBitsConf,
                                                Me.dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.Level).iIndexOfStartBit,
                                                value)
                    iBitsConf = iValueInBits
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same scheme as iLevel, but for the CommentId bits of iBitsConf.
        ''' </summary>
        Public Property idComment As Integer
            Get
                Dim iIdComment As Integer = 0
                If Me.dataRecords IsNot Nothing Then
                    iIdComment = Kommunikation.GetValueFromBits(Me.iBitsConf,
                                                  Me.dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.CommentId).iIndexOfStartBit,
                                                  Me.dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.CommentId).iLength)
                End If
                Return iIdComment
            End Get
            Set(value As Integer)
                Dim iValueInBits As Integer = 0
                If (Me.dataRecords IsNot Nothing) AndAlso (Me.dataRecords.oDataInfo IsNot Nothing) Then
                    iValueInBits = Kommunikation.SetValueInBits(iBitsConf,
                                                  Me.dataRecords.oDataInfo.oBitsInfo(eBitsConfiguration.CommentId).iIndexOfStartBit,
                                                  value)
                    iBitsConf = iValueInBits
                End If
            End Set
        End Property

        Public Property TimeFirstActive As Date

        ''' <summary>
        ''' The backing delegate field of the event is not serialized, so a deserialized record has
        ''' no subscribers.
        ''' </summary>
        <NonSerialized()>
        Public Event ParamsOrConditionsCountChanged As ParamsOrConditionsCountChangedEventHandler
        <NonSerialized()>
        Public Event FalseDataDetected As FalseDataDetectedEventHandler

        ''' <summary>
        ''' The collections are created inline, so a new record never holds Nothing in them.
        ''' </summary>
        Public Property oNumParams As New Dictionary(Of Integer, Integer)

        Public Property oEventsInRec As New List(Of EventsRecord)

        Public Property oConditions As New Dictionary(Of Integer, ConditionInfo)

        ''' <summary>
        ''' Back-reference to the owning set. Each bit-field property needs it to find its bit
        ''' layout.
        ''' </summary>
        Public Property dataRecords As RecordsInfo
        ''' <summary>
        ''' The backing field is reset to Nothing so that the first assignment to isExistFalseData
        ''' always raises FalseDataDetected.
        ''' </summary>
        Public Sub New()

            Me.iTimeBefore = 0
            Me.iTimeAfter = 0
            Me.iSnapshotsCount = 0
            Me.isContainFalseData = Nothing
        End Sub

    End Class

#End Region

End Class
