Partial Friend Class frmDataLogger

    ''' <summary>Lists of hosted buttons in CollButtonsInList, in the order of eGridsWithButons.</summary>
    Enum eListType
        RecordsList = eGridsWithButons.eRecordInfo
        SnapShotsList = eGridsWithButons.eSnapshot
    End Enum

    ''' <summary>Memory kinds of the data logger, the same order as eTypeMemory and sMemoryType.</summary>
    Enum eMemoryInfo
        eRam = eTypeMemory.RAM
        eFlash = eTypeMemory.Flash
        eUSB = eTypeMemory.USB
    End Enum

    ''' <summary>
    ''' Layout of flxSnapShotsInfo (2 columns): one fixed header row, the download button at the
    ''' right end of the state column; iOneIndent turns a count into the last index.
    ''' </summary>
    Enum eFlxConf
        iFixedRows = 1
        iOneIndent = 1
        iColIndex_CustomDownloadSnap = 1
    End Enum

    ''' <summary>
    ''' Snapshot buffer states as the device reports them (GetLastDateSnapShot, see
    ''' eInfoSnapshotStatus); a buffer with data comes back as -1 together with its load date.
    ''' </summary>
    Enum eSnapshotStates
        Empty = eInfoSnapshotStatus.Emtpy
        Unreaded = eInfoSnapshotStatus.WaitForEvent
        Loaded = eInfoSnapshotStatus.InProgress
        RecorderError = eInfoSnapshotStatus.NotAvailable
    End Enum

    ''' <summary>
    ''' Snapshot request states held in colSnapshotStatus: -1 no request, a buffer index while in
    ''' progress, eAbortByForcedSnapshot above every buffer index (at most 25 buffers).
    ''' </summary>
    Enum eSnapshotType
        eNoRequestBuff = -1
        ForcedTriggerSnap = eInfoSnapshotStatus.WaitForEvent
        InProgress = eInfoSnapshotStatus.InProgress
        eAbortByForcedSnapshot = 100
    End Enum

End Class
