' Declares, for the data logger form, the enumerations and interfaces its other parts share:
' bit-configuration fields, command codes for device communication, XML file versions, grid column
' and row indices, snapshot states, record event codes, memory and record types, and import/export
' formats. The interfaces describe comments, sets of data records, single records and memory-size
' information, and link to the enums through eBitsConfiguration keys. The file holds no fields or
' method bodies, so it fixes no call order.
Imports System.ComponentModel
Imports System.Xml
Imports AS_module
Imports SCADA_Com
Imports FenneVik.PLC_Basic
Imports HwParameters
Imports ScintillaNET
Imports System.Data.SQLite
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports System.IO


Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm
    Implements IMethodByName


#Region "Private fields"
#End Region

#Region "private methods"

#End Region

#Region "EventHandlers"
#End Region

#Region "Working with Grids"

#End Region

#Region "seting Flags of internal variables"
#End Region

#Region "Services subs and functions"


#Region "additional classes"

#End Region

#End Region

#Region "Using configuration variables from *.cfgc file"
    '''<summary> Typen von Bits zur Konfiguration </summary>
    Enum eBitsConfiguration
        Ring
        TypeMemory
        TimeUnit
        TimeSpan
        ConditionsOff
        Level
        TypeOfRecord 'Normaler Record/Snapshot (select, write parameters values)
        CommentId
        ''' <summary>
        ''' Alias of Ring, so both names carry 0 and address the same oBitsInfo entry; formatting
        ''' the value 0 may produce either name.
        ''' </summary>
        bActiv = Ring
    End Enum

#End Region

#Region "ProtocolOfTransfer"
    '''<summary> Typen von Befehlen zur Kommunikation und Datenübertragung </summary>
    Enum eTypeCommand
        ''' <summary>
        ''' Every value is set explicitly, and the gaps (18–19, 22–39, 44–49) belong to no member,
        ''' so inserting a member cannot shift the codes of the others.
        ''' </summary>
        eGetDataRecordsInfo = 0
        eGetRecordsData = 1
        eGetRecordEntryCount = 2
        eReStartRecord = 3
        eGetDateLastLoad = 4
        eGetAllowIdEvents = 5
        eGetIsAvailableActiveRecords = 6
        eGetDateSnapshot = 7
        eGetRecordsDataWitoutFilter = 8
        eGetRecordEntryCount2 = 9
        eSetRecordInfo = 10
        eGetRecordInfo = 11
        eSetRecordParam = 12
        eGetRecordParam = 13
        eSetRecordCond = 14
        eGetRecordCond = 15
        eSetRecordEvent = 16
        eGetRecordEvent = 17
        eGetRecordEntryCount3 = 20
        eGetRecordsRangeData = 21
        eSetCurrentLoger = 40
        eGetSystemCodeOfLoger = 41
        eChangeSystemCode = 42
        eGetOldSoftwareInfo = 43
        eGetCommentMainInfo = 50
        eGetCommentByID = 51
        eSendComment = 52
        eGetCommentIdForRecord = 53
        eSetCommentForRecord = 54
    End Enum
#End Region

#Region "Using variables from DataLogger xml file"
    ''' <summary>
    ''' The leading underscores exist only because identifiers cannot start with a digit; unknown
    ''' sits last with value 3.
    ''' </summary>
    Enum eXmlFileVersion
        _11
        _12
        _21
        unknown
    End Enum
#End Region


#Region "Descr. ctrl on form"
#Region "Grids"

    Enum eGridsWithButons
        eRecordInfo
        eSnapshot
    End Enum

    Enum UserStyles
        RowWithError
        ErrorValue
        NormalValue
    End Enum

    Enum eColNameConditions
        Index
        Number
        Name
        Negation
        TypeCondition
        Value
        LeftLimit
        LeftValue
        RightLimit
        RightValue
        Example
        ''' <summary>
        ''' Aliases share column indices: SourceValue is 4, the same as TypeCondition, and Param is
        ''' 1, the same as Number.
        ''' </summary>
        SourceValue = TypeCondition
        Param = Number
    End Enum

    Enum eColNameEventsInRec
        Index
        State
        Name
        Condition
        Addition
    End Enum

    Enum eColNameMainEvents
        Id
        Number
        Name
        Value
        Ring
        Destination
        Time_Limit
        Count
        Last_Event_Date
    End Enum

    Enum eColNameRecords
        Index
        TimeSpan
        Type
        Destination
        Duration
        Ring
        ParamsCount
        ConditionsCount
        EventsCount
        OccSize
        FirstRecordDate
        Tools
    End Enum

    Enum eColNameSnapshots
        Name
        Value
    End Enum

    Enum eRowNameDataloggerInfo
        eMaxCountRecords
        eMaxCountRecords1
        eMaxCountParamsInRec
        eMaxCountConditions
        eMaxCountEventsInRec
        eTimeLastRecord
        eSoftInDeviceVersion
    End Enum

    Enum eRowNameSnapShots
        ''' <summary>
        ''' Numbering starts at 1, so TimeBefore is 2 and ConditionsCount is 9; no member is 0, so a
        ''' default-initialized variable of this type holds an unnamed value.
        ''' </summary>
        TotalTime = 1
        TimeBefore
        TimeAfter
        SnapShotsCount
        SnapShotsSize
        EventsCount
        EventsInProgressCount
        ParametersCount
        ConditionsCount
    End Enum


    Enum eSnapshotCalc
        eSnapshotsSize
        eSnapshotsCount
        eSnapshotsDefaultConf
        eSnapshotsMinConf
        eSnapshotsSizeMinMax
        eSnapshotTimeAfter
        eSnapshotTimeBefore
        eSnapshotsParamsCount
    End Enum

    Enum eInfoSnapshotStatus
        ''' <summary>
        ''' Data is -1 so that Emtpy, not Data, is the default value 0 of a new variable.
        ''' </summary>
        Data = -1
        Emtpy = 0
        WaitForEvent = 1
        InProgress = 2
        NotAvailable = 3
    End Enum
#End Region

    Enum eConditionsObject
        Value
        Range
    End Enum
#End Region

#Region "DataLogger entities"


#Region "Comment"
    Public Interface ICommentSettings
        Property sCommentText As String
        Property sCommentDate As String
        Property lInUseRecordId As Int32
        Property bActiveComment As Boolean
        Property CheckSum As Int32

    End Interface

#End Region

#Region "DataRecord"


#Region "Record"
    ''' <summary>
    ''' Pairs the records, obtained through ToArray, with the memory description of the logger that
    ''' holds them.
    ''' </summary>
    Public Interface IDataSetObject
        ReadOnly Property Length As Int32

        Function ToArray() As IDataRecord()
        Property oDataInfo As ISizeMemoryInfo

    End Interface
#Region "Base Record"

    ''' <summary>
    ''' The record's bit configuration is an Int32; ISizeMemoryInfo.oBitsInfo supplies one BitInfo
    ''' per eBitsConfiguration field.
    ''' </summary>
    Public Interface IDataRecord
        Property idRecord As Int32
        Property iBitsConf As Int32
        Property iRecordSize As Int32
        ReadOnly Property ParamsCount As Int32
        Function CalcDurationbyRecord() As TimeAndUnit
    End Interface

#End Region

    ''' <summary>
    ''' Codes start at 1 and are not contiguous: 31–54 and 57–198 are unused, so no member has value
    ''' 0.
    ''' </summary>
    Enum EventsInRec
        CommonWarning = 1
        EmergencyAlarm = 2
        CommonAlarm = 3
        EngineStopRequest = 4
        EngineStopped = 5
        EngineStarting = 6
        EngineRunning = 7
        EngineReleased = 8
        EngInjInternReleased = 9
        EngineStarter = 10
        InjectionInitialized = 11
        Phase_0_WaitForStart = 12
        Phase_1_Start1 = 13
        Phase_2_Start2 = 14
        Phase_3_Start3 = 15
        Phase_4_SpeedGovBeforeLimit = 16
        Phase_5_SpeedGovNoLimit = 17
        Phase_6_SpeedGovLowerLimit = 18
        Phase_7_SpeedGovUpperLimit = 19
        Phase_8_SpecialFunction = 20
        Phase_9_Positioner = 21
        CommonReset = 22
        ConditionsTrue = 23
        ConditionsFalse = 24
        CustomEvent = 25
        HardReset = 26
        SoftReset = 27
        DailyValue = 28
        MeasurementsReady = 29
        StateMassage = 30
        SnapshotEvent = 55
        SnapshotEnd = 56
        TestParameter = 199
    End Enum

    Enum eFlashType

        ''' <summary>
        ''' The trailing &amp; makes these Long literals, but all four fit Integer; they are 4096
        ''' through 4099.
        ''' </summary>
        type0 = &H1000&
        type1 = &H1001&
        type2 = &H1002&
        type3 = &H1003&

    End Enum

    Enum eResultProcess
        Correct
        WithError
    End Enum

    Enum eTypeRecords
        Base
        SnapShot
        Extended
        ''' <summary>
        ''' PeriodicRecording equals Base (0) and FenneVikRecording equals SnapShot (1), so a Select
        ''' Case on both names of one pair matches the same value; Extended stays 2.
        ''' </summary>
        PeriodicRecording = Base
        FenneVikRecording = SnapShot
    End Enum

    Enum eTypeMemory
        RAM
        Flash
        USB
    End Enum

#End Region


#End Region
    Public Interface ISizeMemoryInfo
        Property iSizeOfRam As Int32
        Property iSizeOfFlash As Int32
        Property iSizeofUSB As Int32
        Property iSizeSegmOfFlash As Int32
        ''' <summary>
        ''' Keyed by eBitsConfiguration, so Ring and bActiv look up the same entry.
        ''' </summary>
        Property oBitsInfo As Dictionary(Of eBitsConfiguration, BitInfo)

        Property iVersOfProtocol As Int32

    End Interface

#End Region


#Region "ExportFile"
  ''' <summary>
  ''' Has no dcfg member, so xml is 1 here but 2 in eExportFileFormat; converting one enum to the
  ''' other by number would turn xml into dcfg.
  ''' </summary>
  Enum eImportFileFormat
    unknown
    xml
    cfgc
  End Enum
  ''' <summary>
  ''' unknown is 0 in both format enums, so an unset variable of either type reads as unknown.
  ''' </summary>
  Enum eExportFileFormat
    unknown
    dcfg
    xml
    cfgc
  End Enum

#End Region


End Class
