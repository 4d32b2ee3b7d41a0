Imports System.Reflection
Imports FenneVik

Public Class DataLoggerTests
    Implements IClassFixture(Of DeviceFixture)

    ''' <summary>
    ''' Wraps the shared device fixture; it is used by ExportedDcfgLoadsIntoTheUnit alone, through
    ''' RunOnline.
    ''' </summary>
    Private ReadOnly oOnline As OnlineToolTests

    Public Sub New(ByVal oFixture As DeviceFixture)
        oOnline = New OnlineToolTests(oFixture)
    End Sub

    ''' <summary>
    ''' GetMethod gets a name and flags but no signature, so it throws if the form has two private
    ''' overloads of that name; Invoke returns the method's result boxed, or Nothing for a Sub.
    ''' </summary>
    Private Shared Function CallPrivate(ByVal oForm As frmDataLogger, ByVal sName As String, ParamArray oArgs() As Object) As Object
        Return GetType(frmDataLogger).GetMethod(sName, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oForm, oArgs)
    End Function

    ''' <summary>Regler > Datenlogger, export and import of the record configuration (*.xml).</summary>
    <Fact>
    Public Sub ConfigurationFileKeepsParamsConditionsAndEvents()
        ' sParams and wAktLevel are program-wide, so they are kept here and put back in Finally
        ' for the tests that follow.
        Dim sOldParams() As Kommunikation.Parameter = sParams
        Dim wOldLevel As Integer = wAktLevel
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "dlog_conf_" & Guid.NewGuid().ToString("N") & ".xml")
        Dim frm As New frmDataLogger()
        Try
            ' Index 0 stays Nothing, so the two parameters sit at indices 1 and 2; only parameter
            ' 100 gets a level, 2.
            sParams = {Nothing, New Kommunikation.Parameter With {.lNumber = 100, .wLevel = 2}, New Kommunikation.Parameter With {.lNumber = 101}}
            ' The current level, 4, lies above parameter 100's level of 2.
            wAktLevel = 4
            ' Prepares the shared time span list before any record is built or read back.
            frmDataLogger.DatalogerSettings.SetTimeSpanList()

            ' The logger description caps records, parameters per record, conditions and events
            ' per record; it is built on OLE Automation date 0.
            Dim oInfo As New frmDataLogger.DataLoggerInfo(Date.FromOADate(0))
            oInfo.iMaxCountRecords = 4 : oInfo.iMaxCountParamsInRec = 8 : oInfo.iMaxCountConditions = 4 : oInfo.iMaxCountEventsInRec = 4
            ' Ring, TypeMemory and Level are the only bit fields declared on this logger.
            oInfo.oBitsInfo.Add(frmDataLogger.eBitsConfiguration.Ring, New frmDataLogger.BitInfo(0, 1))
            oInfo.oBitsInfo.Add(frmDataLogger.eBitsConfiguration.TypeMemory, New frmDataLogger.BitInfo(1, 2))
            oInfo.oBitsInfo.Add(frmDataLogger.eBitsConfiguration.Level, New frmDataLogger.BitInfo(9, 3))
            ' EngineRunning is the one allowed event, the same one the record adds below.
            oInfo.oAllowedEventsInRec.Add(frmDataLogger.EventsInRec.EngineRunning)
            ' The form reads the logger description from this private field, so it is injected
            ' here instead of being queried from a unit.
            GetType(frmDataLogger).GetField("oDataLoggerInfo", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, oInfo)

            Dim oRecords As New frmDataLogger.RecordsInfo With {.oDataInfo = oInfo}
            ' idRecord 1 is what the read-back collection is later indexed by, as the key "id1".
            Dim oRecord As New frmDataLogger.RecordInfo With {.dataRecords = oRecords, .idRecord = 1, .iTimeSpan = 10, .iRecordSize = 1000}
            ' Slots 1 and 2 get parameters 100 and 101; the check after import orders oNumParams
            ' by key and expects 100 then 101.
            oRecord.AddParam(1, 100)
            oRecord.AddParam(2, 101)
            ' Condition 1 on parameter 101 with left value 5, the two fields checked after import.
            oRecord.AddCondition(1, New frmDataLogger.ConditionInfo(1, 101, 0, 5, 0))
            oRecord.AddEventsRecord(frmDataLogger.EventsInRec.EngineRunning, 1, 0, 0, True)
            oRecords.Add(oRecord)

            ' Both steps must report Correct; the import writes into oDataRecordsNew, which is
            ' where the result is read from next.
            Assert.Equal(frmDataLogger.eResultProcess.Correct, CallPrivate(frm, "ExportConfigurationToFile", oRecords, sFile, frmDataLogger.eExportFileFormat.xml))
            Assert.Equal(frmDataLogger.eResultProcess.Correct, CallPrivate(frm, "ImportConfFromFile", sFile, frmDataLogger.eImportFileFormat.xml))

            Dim oRead As frmDataLogger.RecordsInfo = GetType(frmDataLogger).GetField("oDataRecordsNew", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
            Assert.Equal(1, oRead.Length)
            Dim oReadRecord As frmDataLogger.RecordInfo = oRead("id1")
            Assert.Equal(10, oReadRecord.iTimeSpan)
            Assert.Equal({100, 101}, oReadRecord.oNumParams.OrderBy(Function(x) x.Key).Select(Function(x) x.Value).ToArray())
            Assert.Equal(1, oReadRecord.ConditionsCount)
            Assert.Equal(101, oReadRecord.oConditions.Values.First().iNumParam)
            Assert.Equal(5.0, oReadRecord.oConditions.Values.First().fLeftValue)
            Assert.True(oReadRecord.isItemEventsActive(frmDataLogger.EventsInRec.EngineRunning))
        Finally
            ' Global state is put back even when an assertion fails.
            sParams = sOldParams
            wAktLevel = wOldLevel
            frm.Dispose()
            If File.Exists(sFile) Then File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>Regler > Datenlogger, reading a record into a recording database (*.recdb).</summary>
    <Fact>
    Public Sub DownloadedBlockBecomesARecordingDatabase()
        Dim sOldParams() As Kommunikation.Parameter = sParams
        ' wRTCType is program-wide and is changed below, so it is kept for Finally.
        Dim wOldRTCType As Short = wRTCType
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "dlog_rec_" & Guid.NewGuid().ToString("N") & ".recdb")
        Dim frm As New frmDataLogger()
        Dim tForm As Type = GetType(frmDataLogger)
        Dim eFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Try
            ' Only parameter 100 has an entry, with bNorm set and an internal range of 0..1000
            ' against a parameter range of 0..100; parameter 101 has none.
            sParams = {Nothing, New Kommunikation.Parameter With {.lNumber = 100, .bNorm = True, .fIntMin = 0, .fIntMax = 1000, .fParMin = 0, .fParMax = 100}}
            ' Long time stamps, the form the block's sample times take.
            wRTCType = Kommunikation.RTCInfoStruct.RTCInfo_LongType

            Dim oInfo As New frmDataLogger.DataLoggerInfo(Date.FromOADate(0))
            ' Protocol 1, with only the TimeUnit and TypeOfRecord bit fields declared.
            oInfo.iVersOfProtocol = 1
            oInfo.oBitsInfo.Add(frmDataLogger.eBitsConfiguration.TimeUnit, New frmDataLogger.BitInfo(3, 2))
            oInfo.oBitsInfo.Add(frmDataLogger.eBitsConfiguration.TypeOfRecord, New frmDataLogger.BitInfo(9, 2))
            Dim oRecords As New frmDataLogger.RecordsInfo With {.oDataInfo = oInfo}
            ' period 1 s (time unit bits = 1)
            Dim oRecord As New frmDataLogger.RecordInfo With {.dataRecords = oRecords, .idRecord = 1, .iTimeSpan = 1, .iBitsConf = 8}
            oRecord.AddParam(1, 100)
            oRecord.AddParam(2, 101)
            oRecords.Add(oRecord)
            ' The write step reads the records from the private oDataRecords field.
            tForm.GetField("oDataRecords", eFlags).SetValue(frm, oRecords)

            Dim oDB As System.Data.SQLite.SQLiteConnection = Nothing
            ' Creates the .recdb file and returns its open connection through oDB, which starts as
            ' Nothing.
            CreateRecDBTableRecordParams(sFile, 0, oDB, False)
            ' These four fields put the form in the state of a new download being saved into this
            ' database file.
            tForm.GetField("sDB", eFlags).SetValue(frm, oDB)
            tForm.GetField("sDataLoggerFile", eFlags).SetValue(frm, sFile)
            tForm.GetField("bSaveInDBFile", eFlags).SetValue(frm, True)
            tForm.GetField("bNewRec", eFlags).SetValue(frm, True)

            ' two samples one second apart: time long, event byte, parameter words; then the checksum word
            Dim bBlock() As Byte = {&H0, &HF1, &H53, &H65, 0, &HF4, &H1, 7, 0,
                                    &H1, &HF1, &H53, &H65, 0, &HE8, &H3, 9, 0,
                                    &H12, &H34}
            ' Each byte becomes the Char with the same code, 0 to 255, the string form the write
            ' step takes a block in.
            Dim sBlock As String = New String(bBlock.Select(Function(b) ChrW(b)).ToArray())
            ' The block goes in as downloaded data for record 1.
            tForm.GetMethod("WriteDataLoggerToFile", eFlags).Invoke(frm, New Object() {sBlock, 1, True})
            ' Closed before the checks, so that a second connection reads the finished file.
            oDB.Close()

            Assert.True(CheckDataBaseFileStructure(sFile, True))
            Using oConn As New System.Data.SQLite.SQLiteConnection("Data Source = " & sFile)
                oConn.Open()
                Using oCmd As System.Data.SQLite.SQLiteCommand = oConn.CreateCommand()
                    ' Ordered by ID, so rows come in the order the samples were written.
                    oCmd.CommandText = "SELECT TimeStamp, Parameter1, Parameter2 FROM RecordData1 ORDER BY ID"
                    Dim oRows As New List(Of Double())
                    Using oReader = oCmd.ExecuteReader()
                        While oReader.Read()
                            oRows.Add({oReader.GetDouble(0), oReader.GetDouble(1), oReader.GetDouble(2)})
                        End While
                    End Using
                    Assert.Equal(2, oRows.Count)
                    ' The first column counts seconds from the first sample; the second holds
                    ' parameter 100 in its 0..100 parameter range.
                    Assert.Equal({0.0, 50.0, 7.0}, oRows(0))
                    Assert.Equal({1.0, 100.0, 9.0}, oRows(1))
                    oCmd.CommandText = "SELECT TotalTime FROM RecordInfo WHERE ID = 1"
                    ' TotalTime runs from the first sample to the last: 1 − 0 = 1 s.
                    Assert.Equal(1.0, Convert.ToDouble(oCmd.ExecuteScalar()))
                End Using
            End Using
        Finally
            sParams = sOldParams
            wRTCType = wOldRTCType
            frm.Dispose()
            ' Pooled SQLite connections can keep the file open after Close; clearing the pools
            ' lets File.Delete remove it.
            System.Data.SQLite.SQLiteConnection.ClearAllPools()
            If File.Exists(sFile) Then File.Delete(sFile)
        End Try
    End Sub

    ''' <summary>Two loggers found, the first with priority: a tab each, the first with its priority icon.</summary>
    <Fact>
    Public Sub TwoLoggersGetATabEachAndThePriorityIcon()
        ' Built and checked inside RunInProgram, given the program folder without a trailing
        ' separator.
        OnlineToolTests.RunInProgram(AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c),
                                     Sub()
                                         Dim frm As New frmDataLogger()
                                         Try
                                             ' A count of 2 asks for two tabs; index 0 in the
                                             ' first list is what gives tab 0 its image, and the
                                             ' other two lists stay empty.
                                             CallPrivate(frm, "CreateTabPages", 2, New Integer() {0}, New Integer() {}, New Integer() {})
                                             Assert.Equal(2, frm.tabMain.TabPages.Count)
                                             Assert.NotNull(frm.tabMain.TabPages(0).Image)
                                         Finally
                                             frm.Dispose()
                                         End Try
                                     End Sub)
    End Sub

    ''' <summary>A record's ring check box, checked again (as a priority record's span does) and unchecked: the record's bit follows the box.</summary>
    <Fact>
    Public Sub RingCheckBoxSetsTheRecordsBit()
        Dim frm As New frmDataLogger()
        Try
            Dim oRecords As frmDataLogger.RecordsInfo = OneRecord(1, 20).dataRecords
            GetType(frmDataLogger).GetField("oDataRecordsNew", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, oRecords)
            ' Passing True searches nested containers too; the first match is the records grid.
            Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = CType(frm.Controls.Find("FlxRecordInfo", True)(0), C1.Win.C1FlexGrid.C1FlexGrid)
            ' Sets the check in row 1, the only record, column 5, then calls the after-edit
            ' handler directly, as the grid would after a user edit.
            Dim Check = Sub(eCheck As C1.Win.C1FlexGrid.CheckEnum)
                            flx.SetCellCheck(1, 5, eCheck)
                            CallPrivate(frm, "FlxRecordInfo_AfterEdit", flx, New C1.Win.C1FlexGrid.RowColEventArgs(1, 5))
                        End Sub
            Check(C1.Win.C1FlexGrid.CheckEnum.Checked)
            ' A second Checked must leave the bit set, not toggle it off.
            Check(C1.Win.C1FlexGrid.CheckEnum.Checked)
            ' Masks bit 0; OneRecord starts iBitsConf at 8, so only bit 3 is set before the box is
            ' first checked.
            Assert.Equal(1, oRecords("id1").iBitsConf And 1)
            Check(C1.Win.C1FlexGrid.CheckEnum.Unchecked)
            Assert.Equal(0, oRecords("id1").iBitsConf And 1)
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>Record 1 of one parameter, time unit s, period 10 s (7 bytes a sample on protocol 1), on a logger of that protocol.</summary>
    Private Shared Function OneRecord(ByVal iProtocol As Integer, ByVal iSize As Integer) As frmDataLogger.RecordInfo
        ' Each call builds a logger, collection and record of its own, so tests share no state
        ' through it.
        Dim oInfo As New frmDataLogger.DataLoggerInfo(Date.FromOADate(0))
        oInfo.iVersOfProtocol = iProtocol
        ' TimeUnit starts at bit 3, the only bit that iBitsConf 8 sets below.
        oInfo.oBitsInfo.Add(frmDataLogger.eBitsConfiguration.TimeUnit, New frmDataLogger.BitInfo(3, 2))
        oInfo.oBitsInfo.Add(frmDataLogger.eBitsConfiguration.TypeOfRecord, New frmDataLogger.BitInfo(9, 2))
        oInfo.oBitsInfo.Add(frmDataLogger.eBitsConfiguration.Level, New frmDataLogger.BitInfo(12, 3))
        Dim oRecords As New frmDataLogger.RecordsInfo With {.oDataInfo = oInfo}
        ' iSize is the record's byte size, 20 for the duration tests and 1000 for the export
        ' tests.
        Dim oRecord As New frmDataLogger.RecordInfo With {.dataRecords = oRecords, .idRecord = 1, .iTimeSpan = 10, .iBitsConf = 8, .iRecordSize = iSize}
        oRecord.AddParam(1, 100)
        oRecords.Add(oRecord)
        Return oRecord
    End Function

    ''' <summary>The duration a record shows counts whole samples only: 20 bytes hold 2 samples of 7 bytes (20 s).</summary>
    <Fact>
    Public Sub RecordDurationCountsWholeSamples()
        ' 20 bytes hold 20 \ 7 = 2 whole samples, and 2 × 10 s = 20 s; the 6 bytes left over add
        ' nothing.
        Assert.Equal(20.0, OneRecord(1, 20).CalcDurationbyRecord().fTime)
    End Sub

    ''' <summary>A record on a protocol 0 logger shows no duration rather than failing.</summary>
    <Fact>
    Public Sub RecordOnProtocol0ShowsNoDuration()
        ' The same record on protocol 0 must come back with 0, not an exception.
        Assert.Equal(0.0, OneRecord(0, 20).CalcDurationbyRecord().fTime)
    End Sub

    ''' <summary>The records compared with their edit copy and with the same records built again on the same logger: equal, so leaving edit mode asks no save.</summary>
    <Fact>
    Public Sub UnchangedRecordsCompareEqual()
        Dim oRecords As frmDataLogger.RecordsInfo = OneRecord(1, 20).dataRecords
        Dim oSame As frmDataLogger.RecordsInfo = OneRecord(1, 20).dataRecords
        ' oSame gets the same logger object, so only the records themselves are built twice.
        oSame.oDataInfo = oRecords.oDataInfo
        Assert.True(oRecords.Equals(CType(oRecords.Clone(), frmDataLogger.RecordsInfo)))
        Assert.True(oRecords.Equals(oSame))
    End Sub

    ''' <summary>A record's duration box emptied and Enter pressed: no error, the record keeps its duration.</summary>
    <Fact>
    Public Sub EmptiedDurationBoxKeepsTheRecordsDuration()
        Dim frm As New frmDataLogger()
        Try
            Dim oRecords As frmDataLogger.RecordsInfo = OneRecord(1, 20).dataRecords
            ' Set to 5 so that any change, including to 0, would show.
            oRecords("id1").iDurationRecByCondition = 5
            GetType(frmDataLogger).GetField("oDataRecordsNew", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, oRecords)
            ' The key handler needs the logger description as well as the records.
            GetType(frmDataLogger).GetField("oDataLoggerInfo", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, oRecords.oDataInfo)
            ' Row 1 picks the record the duration box edits.
            CType(frm.Controls.Find("FlxRecordInfo", True)(0), C1.Win.C1FlexGrid.C1FlexGrid).Row = 1
            Dim txt As Control = frm.Controls.Find("txtDuration", True)(0)
            txt.Text = ""
            ' Reading Handle creates the form's window before the key handler runs.
            Dim hWnd As IntPtr = frm.Handle
            ' Calls the handler directly with Enter, the key that commits the box.
            CallPrivate(frm, "txtDuration_KeyDown", txt, New KeyEventArgs(Keys.Enter))
            Assert.Equal(5, oRecords("id1").iDurationRecByCondition)
        Finally
            frm.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The record configuration exported as *.dcfg into the recordings folder and loaded again online,
    ''' as the ECU test's LoadDataloggerConf does: loaded (0), the unit holds the record.
    ''' </summary>
    <Fact>
    Public Sub ExportedDcfgLoadsIntoTheUnit()
        ' The trailing separator lets file names be appended to sDir by plain concatenation.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "dlog_dcfg_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Dim eFlags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        ' The .dcfg dialog entry is program-wide; it is kept here and put back in Finally.
        Dim oOldDlg As Definitionen.FileDlgStruct = sFileDlg(eFileDlg.DcfgDatei)
        Directory.CreateDirectory(sDir)
        oOnline.RunOnline(Sub()
                              Dim frm As New frmDataLogger()
                              Try
                                  Dim oRecords As frmDataLogger.RecordsInfo = OneRecord(1, 1000).dataRecords
                                  GetType(frmDataLogger).GetField("oDataRecords", eFlags).SetValue(frm, oRecords)
                                  ' The export path and the dialog entry both point at the new
                                  ' folder, so the file is written there.
                                  GetType(frmDataLogger).GetField("sExportPath", eFlags).SetValue(frm, sDir)
                                  sFileDlg(eFileDlg.DcfgDatei).sPath = sDir : sFileDlg(eFileDlg.DcfgDatei).sFileName = "Datalogger.dcfg"
                                  Assert.Equal(frmDataLogger.eResultProcess.Correct, CallPrivate(frm, "ExportConfigurationToFile", oRecords, sDir & "Datalogger.dcfg", frmDataLogger.eExportFileFormat.dcfg))
                                  ' 0 is the result for a configuration that was loaded.
                                  Assert.Equal(0, frm.LoadToConfFromFile(sDir & "Datalogger.dcfg"))

                                  Dim oInfo As frmDataLogger.DataLoggerInfo = DirectCast(oRecords.oDataInfo, frmDataLogger.DataLoggerInfo)
                                  ' One record slot, so reading the configuration back asks the
                                  ' unit for just record 1.
                                  oInfo.iMaxCountRecords = 1
                                  GetType(frmDataLogger).GetField("oDataLoggerInfo", eFlags).SetValue(frm, oInfo)
                                  Assert.True(CallPrivate(frm, "GetConfigOfRecords"))
                                  Dim oRead As frmDataLogger.RecordsInfo = GetType(frmDataLogger).GetField("oDataRecords", eFlags).GetValue(frm)
                                  ' The field now holds records read from the unit, not the object
                                  ' that was exported.
                                  Assert.NotSame(oRecords, oRead)
                                  Assert.Equal(10, oRead("id1").iTimeSpan)
                                  ' Record 1 comes back with the period and single parameter
                                  ' OneRecord gave it.
                                  Assert.Equal({100}, oRead("id1").oNumParams.Values.ToArray())
                              Finally
                                  frm.Dispose()
                                  sFileDlg(eFileDlg.DcfgDatei) = oOldDlg
                              End Try
                          End Sub)
        ' Removes the folder and the exported file in it once RunOnline returns.
        Directory.Delete(sDir, True)
    End Sub

    ''' <summary>The records resized to a count, grown from none to 3 and cut back to 1, hold that many records.</summary>
    <Fact>
    Public Sub RecordsResizedHoldTheCountAsked()
        Dim oRecords As New frmDataLogger.RecordsInfo
        ' Grows from an empty collection to 3, then cuts back to 1, so both directions are
        ' covered.
        oRecords.Resize(3)
        Assert.Equal(3, oRecords.Length)
        oRecords.Resize(1)
        Assert.Equal(1, oRecords.Length)
    End Sub

    ''' <summary>The record configuration exported as *.dcfg into a folder that is not there: no file, so the export reports an error, not success.</summary>
    <Fact>
    Public Sub DcfgExportIntoAMissingFolderFails()
        ' The folder is never created, so the file cannot be written.
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "dlog_nodir_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Dim oOldDlg As Definitionen.FileDlgStruct = sFileDlg(eFileDlg.DcfgDatei)
        Dim frm As New frmDataLogger()
        Try
            Dim oRecords As frmDataLogger.RecordsInfo = OneRecord(1, 1000).dataRecords
            GetType(frmDataLogger).GetField("oDataRecords", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, oRecords)
            sFileDlg(eFileDlg.DcfgDatei).sPath = sDir : sFileDlg(eFileDlg.DcfgDatei).sFileName = "Datalogger.dcfg"
            ' The missing folder must give WithError, not Correct.
            Assert.Equal(frmDataLogger.eResultProcess.WithError, CallPrivate(frm, "ExportConfigurationToFile", oRecords, sDir & "Datalogger.dcfg", frmDataLogger.eExportFileFormat.dcfg))
        Finally
            frm.Dispose()
            sFileDlg(eFileDlg.DcfgDatei) = oOldDlg
        End Try
    End Sub

    ''' <summary>Edited records exported as *.dcfg when leaving edit mode without saving to the unit, which stores none: the file holds the edited record's blocks.</summary>
    <Fact>
    Public Sub DcfgExportOfEditedRecordsHoldsThem()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "dlog_edit_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Dim oOldDlg As Definitionen.FileDlgStruct = sFileDlg(eFileDlg.DcfgDatei)
        Dim frm As New frmDataLogger()
        Directory.CreateDirectory(sDir)
        Try
            Dim oEdited As frmDataLogger.RecordsInfo = OneRecord(1, 1000).dataRecords
            ' The form's own records are an empty collection that shares the logger, so whatever
            ' the file holds can only come from oEdited, the records passed in.
            GetType(frmDataLogger).GetField("oDataRecords", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, New frmDataLogger.RecordsInfo With {.oDataInfo = oEdited.oDataInfo})
            sFileDlg(eFileDlg.DcfgDatei).sPath = sDir : sFileDlg(eFileDlg.DcfgDatei).sFileName = "Datalogger.dcfg"
            Assert.Equal(frmDataLogger.eResultProcess.Correct, CallPrivate(frm, "ExportConfigurationToFile", oEdited, sDir & "Datalogger.dcfg", frmDataLogger.eExportFileFormat.dcfg))
            ' one length a block: the clear block, then the record's info, parameter, condition and event blocks
            Assert.Equal(5, File.ReadAllLines(sDir & "Datalogger.dcfg")(0).Length)
        Finally
            frm.Dispose()
            sFileDlg(eFileDlg.DcfgDatei) = oOldDlg
            ' Deletes the folder with the exported file in it.
            Directory.Delete(sDir, True)
        End Try
    End Sub
End Class
