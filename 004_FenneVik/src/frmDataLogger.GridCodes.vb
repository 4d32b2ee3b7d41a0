Imports System.Data.SQLite

Partial Friend Class frmDataLogger

#Region "Download state (GetDataLoggerSampleData, GetDataLoggerSampleShapshotData, WriteDataLoggerToFile)"
    ''' <summary>Recording database of the download running now (bSaveInDBFile).</summary>
    Private sDB As SQLiteConnection
    ''' <summary>Timeout chosen from the sample period of the record being read.</summary>
    Private fTimeOut As Double
    ''' <summary>RecordInfo id of the recording written now in sDB (0 = not yet written).</summary>
    Private iTableNumber As Integer
    Private NewTime As Date
    Private OldTime As Date
    Private StartTime As Date
    ''' <summary>Time of the last sample from the first one, in seconds ([TotalTime]).</summary>
    Private fRecTime As Double
    ''' <summary>True until the first sample of a download has been written.</summary>
    Private bNewRec As Boolean
    Private iEventNumInFile As Integer
    ''' <summary>True once the header of the file (or the tables of the database) is written.</summary>
    Private bInitSaveFile As Boolean
    ''' <summary>Text file beside the recording with the events of the record (IsRequireNewDatalogger).</summary>
    Private DataLoggerWriterExtra As MyStreamWriter
#End Region

#Region "Grid layouts and codes"
    ''' <summary>Columns of flxEventsInRecord.</summary>
    Enum eColEvents
        Item
        State
        Name
        Trigger
        Addition
    End Enum

    ''' <summary>Columns of FlxRecordInfo, the same as eColNameRecords.</summary>
    Enum RecPos
        Record = eColNameRecords.Index
        TimeSpan = eColNameRecords.TimeSpan
        Type = eColNameRecords.Type
        Destination = eColNameRecords.Destination
        Duration = eColNameRecords.Duration
        Ring = eColNameRecords.Ring
        ParamCount = eColNameRecords.ParamsCount
        CondCount = eColNameRecords.ConditionsCount
        EventsCount = eColNameRecords.EventsCount
        OccSize = eColNameRecords.OccSize
        FirstRecordDate = eColNameRecords.FirstRecordDate
    End Enum

    ''' <summary>Columns of flxSnapShotsInfo: snapshot id and state of its buffer.</summary>
    Enum SnapShotsPos
        Id
        Buff
    End Enum

    ''' <summary>Columns of FlxParameterinfo: index, parameter number, name.</summary>
    Enum ParamsPos
        Index
        Parameter
        Name
    End Enum

    ''' <summary>Column of the "more" buttons in FlxRecordInfo (after the 11 data columns).</summary>
    Enum eFlxRecConf
        iColIndex_BtnMore = 11
    End Enum

    ''' <summary>Pages of tabRecAdditions, in the order of the designer.</summary>
    Enum eTabsPage
        tabParameters
        tabConditions
        tabEvents
        tabEventsInRec
        tabRecSettings
    End Enum

    ''' <summary>Pages of tabPathToFile.</summary>
    Enum ePathPage
        RecordPath
        SnapshotPath
    End Enum

    Enum eSizes
        eMinSnapshotsCount = 1
    End Enum

    ''' <summary>Style codes of NORROLIXMsgBox used by the snapshot download (eWithBreak: with Cancel).</summary>
    Enum eMsgType
        eOk = MsgBoxStyle.OkOnly Or MsgBoxStyle.Information
        eInfoWithYesNo = MsgBoxStyle.YesNo Or MsgBoxStyle.Information
        eTechError = MsgBoxStyle.Critical
        eWithBreak = MsgBoxStyle.OkCancel
    End Enum

    Enum eMsgResult
        eOk = MsgBoxResult.Ok
        eCancel = MsgBoxResult.Cancel
        eYes = MsgBoxResult.Yes
        eNo = MsgBoxResult.No
    End Enum

    ''' <summary>Answer of the unit to subcommand 6 (records with new data).</summary>
    Enum eConvertResults
        DataConverted = 0
        NoNewData = 1
        SavetoFileFail = 2
    End Enum

    ''' <summary>Access levels (wAktLevel).</summary>
    Enum eBDPriv
        PRIVILEGE_LEVEL_0
        PRIVILEGE_LEVEL_1
        PRIVILEGE_LEVEL_2
        PRIVILEGE_LEVEL_3
        PRIVILEGE_LEVEL_4
        PRIVILEGE_LEVEL_5
        PRIVILEGE_LEVEL_6
        PRIVILEGE_LEVEL_7
    End Enum

    ''' <summary>Values of the TypeOfRecord bits of iBitsConf.</summary>
    Enum eTypeOfRecord
        Normal = 0
        Snapshots = 1
    End Enum

    ''' <summary>Bits of iBitsConf set by the check box column of FlxRecordInfo (Ring, bit 0).</summary>
    Enum eBitsReccurenceConditions
        eRCVid = 1
    End Enum

    ''' <summary>Comment subcommands of the data logger, see eTypeCommand.</summary>
    Enum eCmdToDataloger
        ReadCommentPropertys = eTypeCommand.eGetCommentByID
        WriteCommentText = eTypeCommand.eSendComment
        ReadCommentIdByRecord = eTypeCommand.eGetCommentIdForRecord
        SetCommentForRecord = eTypeCommand.eSetCommentForRecord
    End Enum
#End Region

End Class
