' Creates, upgrades, queries and merges SQLite recording files. Each recording is a row in a
' shared RecordInfo table, and its ID is the suffix of that recording's own tables:
' RecordParams<n>, RecordData<n> and an optional RecordAnnotation<n>. CreateRecDBTableRecordParams
' opens or creates a file and derives the next recording number from the RecordInfo autoincrement
' sequence; the table-creation helpers then build the numbered tables, and CheckRecordInfo adds
' any columns missing from older files. InsertInTable, UpdateRow and UpdateTable bind "@"-prefixed
' keys as named parameters, and the reader helpers turn NULL into defaults. MergeRecDBs attaches
' each source file to a chosen target and copies its recordings under new consecutive numbers.
Option Strict Off
Imports System
Imports System.IO
Imports PLC
Imports System.Printing
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Data.SQLite
Imports Microsoft.Win32
Imports System.Math
Imports System.Management


''' <summary>
''' Holds no state of its own; every member works on the connection or file path it is given, except
''' the two user-name helpers, which open one fixed shared file.
''' </summary>
Module modDataBase
    ''' <summary>
    ''' Creates the sample table for one recording, named from the RecordData prefix and
    ''' wRecordIndex. Its columns are ID, TimeStamp, RealDate and then Parameter1 to ParameterN as
    ''' REAL. With lParamCount 3 and lEventCount 3 the result is Parameter1 to Parameter4 plus an
    ''' EventInfo TEXT column. The layout must match what CreateCommandInsertForTable lists for the
    ''' same counts.
    ''' </summary>
    Public Sub CreateRecDBTableRecordData(ByVal wRecordIndex As Integer, ByVal lParamCount As Integer, ByVal sDB As SQLiteConnection, Optional ByVal lEventCount As Integer = 0)
        Dim sCommand As String
        Dim lParams As Integer

        ' An event count above 1 reserves one more numbered parameter column. The EventInfo column
        ' is added further down only when the count is above 2.
        If (lEventCount > 1) Then
            lParams = lParamCount + 1
        Else
            lParams = lParamCount
        End If

        sCommand = String.Format("CREATE TABLE '{0}{1}'('ID' INTEGER PRIMARY KEY AUTOINCREMENT, 'TimeStamp' REAL, 'RealDate' REAL,",
                                 DatabaseTable.RecordData, wRecordIndex)
        ' The index j from Select numbers the columns from 1, so lParams 3 gives 'Parameter1'
        ' REAL,'Parameter2' REAL,'Parameter3' REAL.
        sCommand &= String.Join(",", Enumerable.Repeat("'Parameter", lParams).ToArray().Select(Function(x, j) x & (j + 1).ToString & "' REAL")) &
                    IIf((lEventCount > 2), ", 'EventInfo' TEXT", "") & ");"

        RunDBCommand(sCommand, sDB)
    End Sub
    ''' <summary>
    ''' Public entry to the private builder. Because the count is passed ByVal here, the column
    ''' count that the builder writes back through its ByRef argument never reaches this caller.
    ''' </summary>
    Public Function CreateFirstPartCommand(ByVal sTableName As String, ByVal lRecordIndex As Integer, ByVal lParametersCount As Integer, Optional ByVal lEventCount As Integer = 0) As String

        Return CreateCommandInsertForTable(sTableName, lParametersCount, lRecordIndex, lEventCount)
    End Function
    ''' <summary>
    ''' Opens or creates a recording file and returns, through ByRef, the open connection and the
    ''' number the next recording will use. An existing file is upgraded first. A new file gets
    ''' RecordInfo and DataBaseInfo and starts at 1. A caller-supplied open connection is reused
    ''' only when the file already exists.
    ''' </summary>
    Public Sub CreateRecDBTableRecordParams(ByVal sRecName As String, ByRef lRecordIndex As Integer, ByRef sDB As SQLiteConnection, Optional ByVal bCreateWithParams As Boolean = True)

        If File.Exists(sRecName) Then
            If (sDB Is Nothing) Then
                ' SQLite is given the path with forward slashes in place of backslashes, the same
                ' way as every other connection string in this module.
                sDB = New SQLiteConnection(String.Format("Data Source = {0}", (Replace(sRecName, "\", "/"))))
                sDB.Open()
            End If
            ' Upgrades the schema before the sequence is read, so callers always work on a file
            ' with the current RecordInfo and RecordParams columns.
            CheckRecordInfo(sDB)
            Using sCmd = sDB.CreateCommand
                sCmd.CommandText = String.Format("select seq from sqlite_sequence WHERE name = '{0}'", DatabaseTable.RecordInfo)
                ' RecordInfo uses AUTOINCREMENT, so sqlite_sequence holds the highest ID ever
                ' issued, and the next insert receives seq + 1. With seq 4 the new recording is 5,
                ' matching the ID its RecordInfo row will get.
                lRecordIndex = sCmd.ExecuteScalar() + 1
            End Using
        Else
            lRecordIndex = 1
            sDB = New SQLiteConnection(String.Format("Data Source = {0}", (Replace(sRecName, "\", "/"))))

            sDB.Open()

            ' These RecordInfo columns are the same set that CheckRecordInfo adds to older files,
            ' so new and upgraded files end up with one layout.
            RunDBCommand(String.Format("Create Table '{0}'('ID'             INTEGER PRIMARY KEY AUTOINCREMENT, ", DatabaseTable.RecordInfo) &
                         "'RecordingTime'     TEXT, 'TotalTime'         REAL, 'Comment'           TEXT, 'RecordingStart'    REAL, 'DisplayStart'      REAL, 'TimeBase'          REAL, 'XAxis'             INTEGER, 'CurveIndex'        INTEGER, 'SoftwareVersion'   TEXT, 'System'            TEXT,'ParFile'           TEXT,'Overlay'           INTEGER,'TimeOffset'        REAL);", sDB)

            ' A new file also receives DataBaseInfo with its one default row.
            CreateTableDataBaseInfo(sDB)

        End If

        ' MergeRecDBs passes False because it creates a params table for each recording it copies.
        If (bCreateWithParams = True) Then CreateTableParams(lRecordIndex, sDB)

    End Sub
    ''' <summary>
    ''' Runs one complete SQL statement with no parameters on a short-lived command. Any values must
    ''' already be inside the text.
    ''' </summary>
    Public Sub RunDBCommand(ByVal sCommandText As String, ByVal sDB As SQLiteConnection)
        Using sCmd As SQLiteCommand = sDB.CreateCommand
            With sCmd
                .CommandText = sCommandText
                .ExecuteNonQuery()
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Creates the per-recording parameter definition table. There is no IF NOT EXISTS, so a second
    ''' call for the same index raises a SQLite error.
    ''' </summary>
    Public Sub CreateTableParams(ByVal lRecordIndex As Integer, ByVal sDB As SQLiteConnection)
        RunDBCommand(String.Format("CREATE TABLE '{0}{1}'(
            'ID'	          INTEGER PRIMARY KEY AUTOINCREMENT,
            'ParNumber'     INTEGER,
            'ParName'       TEXT,
            'Unit'	       TEXT,
            'ParMin'	       REAL,
            'ParMax'	       REAL,
            'GraphMin'      REAL,
            'GraphMax'      REAL,
            'Format'	       TEXT,
            'Selected'      INTEGER,
            'Visible'       INTEGER,
            'Inverted'      INTEGER,
            'Highlight'     INTEGER,
            'ColorBlack'    INTEGER,
            'ColorBright'   INTEGER,
            'SeriesFormula' TEXT
            );", DatabaseTable.RecordParams, lRecordIndex), sDB)
    End Sub
    ''' <summary>
    ''' Annotation tables have no ID column; rows are tied to a curve only through SeriesNo and
    ''' their target time and value.
    ''' </summary>
    Public Sub CreateTableAnnotations(ByVal lRecordIndex As Integer, ByVal sDB As SQLiteConnection)
        RunDBCommand(String.Format("CREATE TABLE '{0}{1}'(
            'SeriesNo'        INTEGER,
            'Description'     TEXT,
            'TargetTimeStamp' REAL,
            'TargetRealDate'  REAL,
            'TargetValue'     REAL,
            'LocationOffsetX' REAL,
            'LocationOffsetY' REAL,
            'Width'           REAL,
            'Height'          REAL
            );", DatabaseTable.RecordAnnotation, lRecordIndex), sDB)
    End Sub

    ''' <summary>
    ''' Creates the file-wide settings table and inserts its single row with OverlayEnabled set to
    ''' false and the other columns NULL. CheckRecordInfo also calls this when an older file lacks
    ''' the table.
    ''' </summary>
    Public Sub CreateTableDataBaseInfo(ByVal sDB As SQLiteConnection)
        RunDBCommand(String.Format("Create Table '{0}'('ID'             INTEGER PRIMARY KEY AUTOINCREMENT, ", DatabaseTable.DataBaseInfo) &
                         "'OverlayEnabled'    INTEGER, 'DisplayStart'      REAL, 'TimeBase'          REAL);", sDB)
        ' The "@OverlayEnabled" key becomes the column OverlayEnabled and the parameter
        ' @OverlayEnabled inside InsertInTable.
        InsertInTable(DatabaseTable.DataBaseInfo, New Dictionary(Of String, Object) From {{"@OverlayEnabled", False}}, sDB)
    End Sub

    ''' <summary>
    ''' IF NOT EXISTS makes repeated calls harmless; RecordID refers to a RecordInfo ID by value
    ''' only, with no constraint declared.
    ''' </summary>
    Public Sub CreateTableDataBaseViewInfo(ByVal sDB As SQLiteConnection)
        RunDBCommand(String.Format("Create Table if not exists '{0}'('ID'            INTEGER PRIMARY KEY AUTOINCREMENT,
                                                                           'RecordID'      INTEGER,
                                                                           'DisplayStart'  REAL,
                                                                           'TimeBase'      REAL,
                                                                           'XAxis'         INTEGER,
                                                                           'Comment'       TEXT
                                                                          );", DatabaseTable.ViewInfo), sDB)
    End Sub
    ''' <summary>
    ''' Each row holds one parameter's display settings for one saved view. ViewID, RecordID and
    ''' ParamID are plain integers with no declared foreign keys.
    ''' </summary>
    Public Sub CreateTableDataBaseViewData(ByVal sDB As SQLiteConnection)
        RunDBCommand(String.Format("Create Table if not exists '{0}'('ID'            INTEGER PRIMARY KEY AUTOINCREMENT,
                                                                           'ViewID'        INTEGER,
                                                                           'RecordID'      INTEGER,
                                                                           'ParamID'       INTEGER,
                                                                           'GraphMin'      REAL,
                                                                           'GraphMax'      REAL,
                                                                           'Visible'       INTEGER,
                                                                           'Inverted'      INTEGER,
                                                                           'Highlight'     INTEGER,
                                                                           'ColorBlack'    INTEGER,
                                                                           'ColorBright'   INTEGER,
                                                                           'TimeOffset'    REAL
                                                                          );", DatabaseTable.ViewData), sDB)
    End Sub
    Public Sub InsertInTable(ByVal sTableName As String, ByVal oParamsAndValues As Dictionary(Of String, Object), ByVal sDB As SQLiteConnection)
        Dim sCommand As String = ""
        Dim sParams As String

        If (oParamsAndValues IsNot Nothing AndAlso oParamsAndValues.Count > 0) Then
            sParams = String.Join(",", oParamsAndValues.Keys)
            ' Replace removes every "@" in the joined key list, not just the leading ones.
            sCommand = String.Format("INSERT INTO {0}({1}) VALUES ({2})", sTableName, sParams.Replace("@", String.Empty), sParams)

            Using sDBCommand As SQLiteCommand = sDB.CreateCommand
                With sDBCommand
                    .CommandText = sCommand
                    For Each kvd In oParamsAndValues
                        .Parameters.AddWithValue(kvd.Key, kvd.Value)
                    Next
                    .ExecuteNonQuery()
                End With
            End Using
        End If
    End Sub

    Public Sub UpdateRow(ByVal sTableName As String, ByVal oParamsAndValues As Dictionary(Of String, Object), ByVal lID As Integer, ByVal sDB As SQLiteConnection)
        Dim sCommand As String = ""
        Dim sParams As String = ""

        If (oParamsAndValues IsNot Nothing AndAlso oParamsAndValues.Count > 0) Then
            sCommand = String.Format("UPDATE {0} SET ", sTableName)
            For Each kvd In oParamsAndValues
                sCommand &= kvd.Key.Replace("@", String.Empty) & "=" & kvd.Key & ","
            Next
            ' With keys @A and @B and lID 7 the final text is UPDATE T SET A=@A,B=@B WHERE ID=7.
            sCommand = sCommand.Substring(0, sCommand.Length - 1) & " WHERE ID=" & lID.ToString

            Using sDBCommand As SQLiteCommand = sDB.CreateCommand
                With sDBCommand
                    .CommandText = sCommand
                    For Each kvd In oParamsAndValues
                        .Parameters.AddWithValue(kvd.Key, kvd.Value)
                    Next
                    .ExecuteNonQuery()
                End With
            End Using
        End If
    End Sub

    ''' <summary>
    ''' The caller supplies the whole SQL text; the tuples only become its named parameters.
    ''' sTableName is not used. Duplicate keys make Dictionary.Add throw before anything runs, and
    ''' empty text or no tuples executes nothing.
    ''' </summary>
    Public Sub UpdateTable(ByVal sTableName As String, ByVal oKeysAndValues() As (String, Object), ByVal sDB As SQLiteConnection, ByVal sCommandText As String)
        Dim oHelpList As New Dictionary(Of String, Object)
 
        For Each oKeyValue In oKeysAndValues
            oHelpList.Add(oKeyValue.Item1, oKeyValue.Item2)
        Next
        If (String.IsNullOrEmpty(sCommandText) = False AndAlso oHelpList IsNot Nothing AndAlso oHelpList.Count > 0) Then

            Using sDBCommand As SQLiteCommand = sDB.CreateCommand
                With sDBCommand
                    .CommandText = sCommandText
                    For Each kvd In oHelpList
                        .Parameters.AddWithValue(kvd.Key, kvd.Value)
                    Next
                    .ExecuteNonQuery()
                End With
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Returns the "insert into &lt;table&gt;(&lt;columns&gt;) " prefix for one of four table kinds
    ''' and writes the number of listed columns back through lParameterCount. For RecordInfo,
    ''' RecordParams and RecordAnnotation the VALUES clause is complete, with one "@" placeholder
    ''' per column. An unknown table name returns an empty string and leaves the count unchanged.
    ''' </summary>
    Private Function CreateCommandInsertForTable(ByVal sTableName As String, ByRef lParameterCount As Integer, ByVal lTableIndex As Integer, Optional ByVal lEventCount As Integer = 0) As String

        Dim sTable As String = String.Empty
        Dim sColumns() As String = Nothing
        Dim lPar As Integer = lParameterCount
        Dim sValues As String = String.Empty

        Select Case sTableName
            Case DatabaseTable.RecordInfo
                sColumns = New String() {"RecordingTime", "TotalTime", "Comment", "DisplayStart", "XAxis", "SoftwareVersion", "System", "ParFile"}
                sValues = String.Format("VALUES({0})", String.Join(",", sColumns.Select(Function(x) "@" & x)))
            Case DatabaseTable.RecordParams
                sColumns = New String() {"ParNumber", "ParName", "Unit", "ParMin", "ParMax", "GraphMin", "GraphMax", "Format", "Selected", "Visible"}
                sValues = String.Format("VALUES({0})", String.Join(",", sColumns.Select(Function(x) "@" & x)))
            Case DatabaseTable.RecordData
                Dim sSoFarColumns() As String = New String() {"TimeStamp", "RealDate"}
                ' Produces Parameter1 to ParameterN for the lPar data columns, the same names
                ' CreateRecDBTableRecordData creates.
                Dim sParamColumns() As String = Enumerable.Repeat("Parameter", lPar).ToArray().Select(Function(x, j) x & (j + 1).ToString).ToArray()
                sColumns = Enumerable.Concat(sSoFarColumns, sParamColumns).ToArray
                ' Trace for lPar 3 and lEventCount 3: the base list is TimeStamp, RealDate and
                ' Parameter1 to Parameter3, five entries. Resize adds two slots; the
                ' second-to-last becomes Parameter4 and the last becomes EventInfo, seven columns
                ' in all.
                If (lEventCount > 1) Then
                    Array.Resize(sColumns, sColumns.Count + lEventCount - 1)
                    sColumns(sColumns.Count - 2) = "Parameter" & (lPar + 1).ToString
                    If (lEventCount > 2) Then
                        sColumns(sColumns.Count - 1) = "EventInfo"
                    End If
                End If

                ' RecordData is the one case whose VALUES clause stays open after a quote; the
                ' caller appends the values text and closes it.
                sValues = " VALUES('"

            Case DatabaseTable.RecordAnnotation
                sColumns = New String() {"SeriesNo", "Description", "TargetTimeStamp", "TargetRealDate", "TargetValue", "LocationOffsetX", "LocationOffsetY", "Width", "Height"}
                sValues = String.Format("VALUES({0})", String.Join(",", sColumns.Select(Function(x) "@" & x)))
            Case Else
                Return String.Empty
        End Select
        ' After the Select the count is the full column list, for example 8 for RecordInfo or 7 in
        ' the RecordData trace above.
        lParameterCount = sColumns.Count
        ' An index of -1 or lower means the table name is used without a numeric suffix.
        sTable = If(lTableIndex > -1, sTableName & lTableIndex, sTableName)
        Return String.Format("insert into {0}({1}) {2}", sTable, String.Join(",", sColumns), sValues)

    End Function

    ''' <summary>
    ''' Indexes the recording's TimeStamp, RealDate and ID columns. The recording number is part of
    ''' each index name, so the index names of different recordings in one file do not collide. IF
    ''' NOT EXISTS lets the call repeat safely.
    ''' </summary>
    Public Sub CreateRecDBIndex(ByVal wRecordIndex As Integer, ByRef sDB As SQLiteConnection)
        Using sCmd As SQLiteCommand = sDB.CreateCommand
            With sCmd
                .CommandText = String.Format("CREATE INDEX IF NOT EXISTS TimeIndex{0} on {1}{2}(TimeStamp)", wRecordIndex.ToString, DatabaseTable.RecordData, wRecordIndex.ToString)
                .ExecuteNonQuery()
                .CommandText = String.Format("CREATE INDEX IF NOT EXISTS RealDateIndex{0} on {1}{2}(RealDate)", wRecordIndex.ToString, DatabaseTable.RecordData, wRecordIndex.ToString)
                .ExecuteNonQuery()
                .CommandText = String.Format("CREATE INDEX IF NOT EXISTS IDIndex{0} on {1}{2}(ID)", wRecordIndex.ToString, DatabaseTable.RecordData, wRecordIndex.ToString)
                .ExecuteNonQuery()
            End With
        End Using

    End Sub

    ''' <summary>
    ''' Writes "yyyy-MM-dd HH:mm:ss" with the invariant culture, so the text does not depend on
    ''' regional settings. Fractional seconds are dropped. GetRecordingTimeDate reads this exact
    ''' layout back.
    ''' </summary>
    Public Function GetInvariantTimeString(ByVal sDateTime As DateTime) As String

        Return sDateTime.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) & " " & sDateTime.ToString("HH:mm:ss", CultureInfo.InvariantCulture)

    End Function
    Public Function GetRecordingTimeDate(ByVal sDateTime As String) As DateTime
        ' ParseExact throws FormatException for any other layout, including one that carries
        ' fractional seconds.
        Return DateTime.ParseExact(sDateTime, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    Public Function GetISO8601TimeDate(ByVal sDateTime As String) As DateTime
        ' Accepts only this exact layout, with exactly three fractional-second digits, the literal
        ' T and a trailing Z.
        Return DateTime.ParseExact(sDateTime, "yyyy-MM-ddTHH:mm:ss.fffZ", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Returns the column value as text, or an empty string when it is NULL.
    ''' </summary>
    Public Function GetReaderString(ByVal sqlReader As SQLiteDataReader, ByVal sColumn As String) As String
        Dim lPos As Integer = sqlReader.GetOrdinal(sColumn)
        If (lPos >= 0 AndAlso sqlReader.IsDBNull(lPos) = False) Then Return sqlReader.GetValue(lPos).ToString()
        Return String.Empty
    End Function

    Public Function GetReaderInteger(ByVal sqlReader As SQLiteDataReader, ByVal sColumn As String) As Integer
        Dim lPos As Integer = sqlReader.GetOrdinal(sColumn)
        ' A NULL becomes 0. CInt rounds a stored REAL to the nearest integer, sending .5 to the
        ' even neighbour.
        If (lPos >= 0 AndAlso sqlReader.IsDBNull(lPos) = False) Then Return CInt(sqlReader.GetValue(lPos))
        Return 0
    End Function

    ''' <summary>
    ''' Same as the overload above, except that the caller chooses what a NULL returns.
    ''' </summary>
    Public Function GetReaderInteger(ByVal sqlReader As SQLiteDataReader, ByVal sColumn As String, ByVal lValueIfNull As Integer) As Integer
        Dim lPos As Integer = sqlReader.GetOrdinal(sColumn)
        If (lPos >= 0 AndAlso sqlReader.IsDBNull(lPos) = False) Then Return CInt(sqlReader.GetValue(lPos))
        Return lValueIfNull
    End Function
    ''' <summary>
    ''' A NULL becomes 0. Other values go through TextToDouble. Any exception is shown in a message
    ''' box.
    ''' </summary>
    Public Function GetReaderDouble(ByVal sqlReader As SQLiteDataReader, ByVal sColumn As String) As Double
        Try
            Dim lPos As Integer = sqlReader.GetOrdinal(sColumn)
            If (lPos >= 0 AndAlso sqlReader.IsDBNull(lPos) = False) Then Return TextToDouble(sqlReader.GetValue(lPos))
            Return 0
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Upgrades an existing file in place. It creates DataBaseInfo if missing, adds any missing
    ''' RecordInfo columns, then adds missing display columns to the RecordParams table of each
    ''' RecordInfo row. It returns the number of RecordInfo rows.
    ''' </summary>
    Public Function CheckRecordInfo(ByVal sDB As SQLiteConnection) As Integer

        Dim lCount As Integer

        If (CheckTableExists(sDB, DatabaseTable.DataBaseInfo) = False) Then
            CreateTableDataBaseInfo(sDB)
        End If

        ' The missing-column ALTER statements for one table are collected first and then run
        ' together in a single ExecuteNonQuery as semicolon-separated statements.
        Using sCmd As SQLiteCommand = sDB.CreateCommand
            With sCmd
                .CommandText = ""
                If (CheckColumnExists(sDB, DatabaseTable.RecordInfo, "TimeBase") = False) Then
                    .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN TimeBase REAL;", DatabaseTable.RecordInfo)
                End If

                If (CheckColumnExists(sDB, DatabaseTable.RecordInfo, "CurveIndex") = False) Then
                    .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN CurveIndex INTEGER;", DatabaseTable.RecordInfo)
                End If

                If (CheckColumnExists(sDB, DatabaseTable.RecordInfo, "SoftwareVersion") = False) Then
                    .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN SoftwareVersion TEXT;", DatabaseTable.RecordInfo)
                End If

                If (CheckColumnExists(sDB, DatabaseTable.RecordInfo, "System") = False) Then
                    .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN System TEXT;", DatabaseTable.RecordInfo)
                End If

                If (CheckColumnExists(sDB, DatabaseTable.RecordInfo, "ParFile") = False) Then
                    .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN ParFile TEXT;", DatabaseTable.RecordInfo)
                End If

                If (CheckColumnExists(sDB, DatabaseTable.RecordInfo, "Overlay") = False) Then
                    .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN Overlay INTEGER;", DatabaseTable.RecordInfo)
                End If

                If (CheckColumnExists(sDB, DatabaseTable.RecordInfo, "TimeOffset") = False) Then
                    .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN TimeOffset REAL;", DatabaseTable.RecordInfo)
                End If

                If (.CommandText <> "") Then
                    .ExecuteNonQuery()
                End If

                .CommandText = String.Format("select count(*) from {0}", DatabaseTable.RecordInfo)
                lCount = .ExecuteScalar()
                ' Each ID is fetched with LIMIT 1 OFFSET i, one query per row. The actual IDs name
                ' the tables, so gaps are handled: rows with IDs 1, 2 and 5 lead to RecordParams1,
                ' RecordParams2 and RecordParams5.
                For i = 0 To lCount - 1
                    Dim lId As Integer
                    .CommandText = String.Format("select ID from {0} LIMIT 1 OFFSET {1}", DatabaseTable.RecordInfo, i)
                    lId = .ExecuteScalar()

                    ' Cleared for each recording so the ALTERs of the previous table are not run
                    ' again.
                    .CommandText = ""
                    If (CheckColumnExists(sDB, DatabaseTable.RecordParams & lId.ToString, "Inverted") = False) Then
                        .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN Inverted INTEGER;", DatabaseTable.RecordParams & lId.ToString)
                    End If

                    If (CheckColumnExists(sDB, DatabaseTable.RecordParams & lId.ToString, "Highlight") = False) Then
                        .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN Highlight INTEGER;", DatabaseTable.RecordParams & lId.ToString)
                    End If

                    If (CheckColumnExists(sDB, DatabaseTable.RecordParams & lId.ToString, "ColorBlack") = False) Then
                        .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN ColorBlack INTEGER;", DatabaseTable.RecordParams & lId.ToString)
                    End If

                    If (CheckColumnExists(sDB, DatabaseTable.RecordParams & lId.ToString, "ColorBright") = False) Then
                        .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN ColorBright INTEGER;", DatabaseTable.RecordParams & lId.ToString)
                    End If

                    If (CheckColumnExists(sDB, DatabaseTable.RecordParams & lId.ToString, "SeriesFormula") = False) Then
                        .CommandText &= String.Format("ALTER TABLE {0} ADD COLUMN SeriesFormula TEXT;", DatabaseTable.RecordParams & lId.ToString)
                    End If
                    If (.CommandText <> "") Then
                        .ExecuteNonQuery()
                    End If

                Next
            End With
        End Using

        Return lCount
    End Function

    Public Function CheckColumnExists(ByVal sDB As SQLiteConnection, ByVal sTableName As String, ByVal sColumnName As String) As Boolean

        Dim Count As Integer

        Using sCmd As SQLiteCommand = sDB.CreateCommand
            With sCmd
                .CommandText = String.Format("Select count(*) From pragma_table_info('{0}') Where name = '{1}';", sTableName, sColumnName)
                Count = .ExecuteScalar()
            End With
        End Using
        If (Count = 0) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Opens the file only for this check. A failure to open or query is shown to the user and
    ''' reported as False.
    ''' </summary>
    Public Function CheckColumnExists(ByVal sDBFilename As String, ByVal sTableName As String, ByVal sColumnName As String) As Boolean

        Dim bRet As Boolean = False
        Try
            Using sDB As New SQLiteConnection(String.Format("Data Source = {0}", (Replace(sDBFilename, "\", "/"))))
            sDB.Open()

            bRet = CheckColumnExists(sDB, sTableName, sColumnName)

            sDB.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Creates RealDateIndex&lt;ID&gt; only when sqlite_master has no index of that name. The name
    ''' is the one CreateRecDBIndex uses, so the two never build a second copy.
    ''' </summary>
    Public Sub CheckRealDateIndex(ByVal sDB As SQLiteConnection, ByVal lID As Integer)

        Dim Count As Integer

        Using sCmd As SQLiteCommand = sDB.CreateCommand
            With sCmd
                .CommandText = String.Format("Select count(*) From sqlite_master Where Type = 'index' and name = 'RealDateIndex{0}';", lID.ToString)
                Count = .ExecuteScalar()
                If (Count = 0) Then
                    .CommandText = String.Format("CREATE INDEX RealDateIndex{0} on {1}{2}(RealDate)", lID.ToString, DatabaseTable.RecordData, lID.ToString)
                    .ExecuteNonQuery()
                End If
            End With
        End Using

    End Sub
    ''' <summary>
    ''' Looks the name up among sqlite_master entries of type 'table'; the '=' comparison is
    ''' case-sensitive text matching.
    ''' </summary>
    Public Function CheckTableExists(ByVal sDB As SQLiteConnection, ByVal sTableName As String) As Boolean

        Dim Count As Integer

        Using sCmd As SQLiteCommand = sDB.CreateCommand
            With sCmd
                .CommandText = String.Format("Select count(*) From sqlite_master Where Type = 'table' and name = '{0}';", sTableName)
                Count = .ExecuteScalar()
            End With
        End Using
        If (Count = 0) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Does nothing when the table is absent, so dropping a missing table raises no error.
    ''' </summary>
    Public Sub DeleteTable(ByVal sDB As SQLiteConnection, ByVal sTableName As String)
        If (CheckTableExists(sDB, sTableName)) Then
            Using cmd As SQLiteCommand = sDB.CreateCommand
                cmd.CommandText = "DROP TABLE " & sTableName
                cmd.ExecuteNonQuery()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Starts by assuming the file is locked. It clears that only if an exclusive transaction can
    ''' be opened and committed at once. A SQLiteException leaves True. Other exceptions propagate
    ''' after Finally closes the connection, and a failure in Open propagates before the Try.
    ''' </summary>
    Public Function IsDatabaseLocked(ByVal dbPath As String) As Boolean
        Dim bLocked As Boolean = True
        Dim sDB As New SQLiteConnection(String.Format("Data Source={0};Version=3;", Replace(dbPath, "\", "/")))

        sDB.Open()
        Try
            Using sCmd As SQLiteCommand = sDB.CreateCommand
                With sCmd
                    .CommandText = "BEGIN EXCLUSIVE"
                    .CommandTimeout = 0
                    .ExecuteNonQuery()
                    .CommandText = "COMMIT"
                    .ExecuteNonQuery()

                    bLocked = False
                End With
            End Using
        Catch ex As SQLiteException
        Finally
            sDB.Close()
        End Try
        Return bLocked
    End Function
    ''' <summary>
    ''' Reads the user name from the ActiveUserName table of a fixed shared parameter file. Any
    ''' error is shown in a message box, and the empty starting value is returned.
    ''' </summary>
    Public Function GetParamsDatabaseUserName() As String
        Dim sName As String = ""
        Try

            Using sDB As New SQLiteConnection(String.Format("Data Source = {0}", (Replace("\\files.example\share$\dev\common\Allgemeines\FenneVik2000\Hilfe\Params.sqlite", "\", "/"))))
            sDB.Open()

            Using sCmd As SQLiteCommand = sDB.CreateCommand
                sCmd.CommandText = "select UserName from ActiveUserName"

                sName = CStr(sCmd.ExecuteScalar())

            End Using
            sDB.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        Return sName
    End Function
    ''' <summary>
    ''' The UPDATE has no WHERE clause, so it sets every row of ActiveUserName. A null name is
    ''' stored as an empty string.
    ''' </summary>
    Public Sub SetParamsDatabaseUserName(ByVal sUserName As String)

        Try

            Using sDB As New SQLiteConnection(String.Format("Data Source = {0}", (Replace("\\files.example\share$\dev\common\Allgemeines\FenneVik2000\Hilfe\Params.sqlite", "\", "/"))))
            sDB.Open()

            Using sCmd As SQLiteCommand = sDB.CreateCommand
                sCmd.CommandText = "UPDATE ActiveUserName SET UserName=@UserName;"
                sCmd.Parameters.AddWithValue("@UserName", If(sUserName, String.Empty))
                sCmd.ExecuteNonQuery()

            End Using
            sDB.Close()
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the name ends in ".recdb" and the file holds at least three
    ''' RecordInfo, RecordParams or RecordData tables. The extension test is case-sensitive. Any
    ''' exception while opening or querying the file gives False.
    ''' </summary>
    Public Function CheckDataBaseFileStructure(ByVal sFileName As String, Optional ByVal bFileMustExist As Boolean = False) As Boolean
        Dim oMonitor As SQLiteConnection = Nothing
        Dim bRet As Boolean

        If (Path.GetExtension(sFileName) <> ".recdb") Then Return False
        If (bFileMustExist = True AndAlso File.Exists(sFileName) = False) Then Return False

        Try

            oMonitor = New SQLiteConnection(String.Format("Data Source = {0}", (Replace(sFileName, "\", "/"))))
            oMonitor.Open()

            Dim oCmd As SQLiteCommand
            oCmd = oMonitor.CreateCommand

            ' The report rows of integrity_check are not read; only an exception from running it
            ' affects the result, through the Catch block.
            oCmd.CommandText = "PRAGMA integrity_check"
            oCmd.ExecuteNonQuery()

            ' LIKE is case-insensitive for ASCII, and 'RecordInfo' without a wildcard matches only
            ' that name. A file with RecordInfo, RecordParams1 and RecordData1 counts 3 and
            ' passes.
            oCmd.CommandText = "SELECT count(*) FROM sqlite_master WHERE type='table' and( name like 'RecordParams%' or name like 'RecordData%' or name like 'RecordInfo')"
            Using oReader As SQLiteDataReader = oCmd.ExecuteReader
                oReader.Read()
                If (oReader.GetValue(0) < 3) Then
                    bRet = False
                Else
                    bRet = True
                End If
                oReader.Close()
            End Using

            oMonitor.Close()

        Catch ex As Exception
            If (oMonitor IsNot Nothing) Then oMonitor.Close()
            bRet = False
        End Try
        Return bRet
    End Function
    ''' <summary>
    ''' Lets the user choose a target .recdb and copies into it every recording of each source file,
    ''' renumbering them from the target's next free index. Cancelling returns False. Success
    ''' returns True, and any exception closes both connections, shows the error and returns False.
    ''' </summary>
    Public Function MergeRecDBs(ByVal sFiles As String()) As Boolean
        Dim lNewIndex As Integer
        Dim sCommand As String
        Dim sColumns As String
        Dim sSelectColumns As String
        Dim lRecID As Integer
        Dim sDBNew As SQLiteConnection = Nothing
        Dim sDBSrc As SQLiteConnection = Nothing

        Dim dlg As New DummyForm
        Dim filedlg As New SaveFileDialog

        Try
            With filedlg
                Dim lResult As DialogResult
                ' Slot 31 of sFileDlg remembers the last target folder and name; both are updated
                ' once the user confirms.
                .InitialDirectory = sFileDlg(31).sPath
                .FileName = sFileDlg(31).sFileName
                .Filter = sLanguage(2054) & " (*.recdb)|*.recdb"
                .FilterIndex = 1
                .DefaultExt = "recdb"
                .Title = sLanguage(2180)
                .CheckPathExists = True
                .CheckFileExists = False
                .OverwritePrompt = False
                lResult = .ShowDialog(LoadiniDialog(dlg, .Title))
                SaveiniDialog(dlg)
                If lResult = Windows.Forms.DialogResult.OK Then
                    Dim sParamFields As String
                    Dim dt As New DataTable

                    Cursor.Current = Cursors.WaitCursor

                    sFileDlg(31).sPath = GetPath(.FileName)
                    sFileDlg(31).sFileName = GetFilename(.FileName)
                    ' Opens or creates the target without a params table and returns its next free
                    ' recording number in lNewIndex, 1 for a new file.
                    CreateRecDBTableRecordParams(.FileName, lNewIndex, sDBNew, False)
                    Using sDBComm As SQLiteCommand = sDBNew.CreateCommand
                        ' For the bulk copy these settings trade crash durability for speed.
                        ' Exclusive locking holds the file for this connection until it closes.
                        ' The negative cache size is in KiB, here about 128000 KiB.
                        sDBComm.CommandText = "pragma locking_mode = EXCLUSIVE;"
                        sDBComm.ExecuteNonQuery()

                        sDBComm.CommandText = "PRAGMA synchronous = OFF;"
                        sDBComm.ExecuteNonQuery()

                        sDBComm.CommandText = "PRAGMA journal_mode = MEMORY;"
                        sDBComm.ExecuteNonQuery()

                        sDBComm.CommandText = "PRAGMA cache_size = -128000;"
                        sDBComm.ExecuteNonQuery()

                    End Using

                    Using sDBCommDest As SQLiteCommand = sDBNew.CreateCommand
                        For Each sFile In sFiles

                            ' Skips the target itself if it appears among the sources; the
                            ' comparison ignores case.
                            If (LCase(sFile) <> LCase(.FileName)) Then
                                sSelectColumns = String.Empty
                                sColumns = String.Empty
                                ' This text is appended to each copied Comment so the merged
                                ' recording shows which file it came from.
                                sParamFields = "" & vbCrLf & "copy from: " & vbCrLf & Path.GetFileName(sFile)
                                ' This second connection is used only to read column information
                                ' and to check for annotation tables. The rows themselves are
                                ' copied through the attached alias on the target connection.
                                sDBSrc = New SQLiteConnection(String.Format("Data Source = {0}", (Replace(sFile, "\", "/"))))

                                sDBSrc.Open()

                                ' The file name is bound as a parameter and the parameters are
                                ' cleared at once, so later commands on the same object carry no
                                ' stale binding.
                                sDBCommDest.CommandText = "attach database @SrcFile as db_src"
                                sDBCommDest.Parameters.AddWithValue("@SrcFile", Replace(sFile, "\", "/"))
                                sDBCommDest.ExecuteNonQuery()
                                sDBCommDest.Parameters.Clear()

                                Using sDBComm As SQLiteCommand = sDBNew.CreateCommand
                                    ' Reset drops the columns and rows of the previous source file
                                    ' before the new RecordInfo is loaded.
                                    dt.Reset()
                                    sDBComm.CommandText = String.Format("SELECT * FROM db_src.{0}", DatabaseTable.RecordInfo)
                                    Using sAdapter As New SQLiteDataAdapter
                                        sAdapter.SelectCommand = sDBComm
                                        sAdapter.Fill(dt)
                                    End Using
                                End Using

                                ' Starting at column 1 skips ID, so the target assigns new IDs.
                                ' The column list comes from dt, which is reset for every source
                                ' file.
                                For i = 1 To dt.Columns.Count - 1
                                    If (sColumns <> String.Empty) Then sColumns &= ","
                                    sColumns &= dt.Columns(i).Caption
                                Next
                                ' Turns the Comment column into the expression Comment||'<text>'
                                ' and doubles any quote in the file name so the literal stays
                                ' valid. If a source Comment is NULL, the concatenation also
                                ' yields NULL.
                                sSelectColumns = sColumns.Replace("Comment", "Comment||'" & sParamFields.Replace("'", "''") & "'")

                                For i = 0 To dt.Rows.Count - 1
                                    Dim sColDefs As String = String.Empty
                                    ' The target's RecordInfo IDs are expected to advance in step
                                    ' with lNewIndex, since both start from the sequence value + 1
                                    ' and rise by one per copied row.
                                    lRecID = CInt(dt.Rows(i).Item("ID"))
                                    sDBCommDest.CommandText = String.Format("INSERT INTO {0} ({1}) SELECT {2} FROM db_src.{3} WHERE ID={4}", DatabaseTable.RecordInfo, sColumns, sSelectColumns, DatabaseTable.RecordInfo, lRecID.ToString)
                                    sDBCommDest.ExecuteNonQuery()

                                    ' The params table gets the current 16-column layout. The
                                    ' SELECT * that fills it needs the source table to have the
                                    ' same columns in the same order.
                                    CreateTableParams(lNewIndex, sDBNew)

                                    sDBCommDest.CommandText = String.Format("INSERT INTO {0} SELECT * FROM db_src.{1}", DatabaseTable.RecordParams & lNewIndex.ToString(), DatabaseTable.RecordParams & lRecID.ToString())
                                    sDBCommDest.ExecuteNonQuery()

                                    Using sDBCommColInfo As SQLiteCommand = sDBSrc.CreateCommand
                                        Dim dtColInfo As New DataTable
                                        ' Reads the name and type of each column of the source
                                        ' data table. The loop starts at 1 to skip ID, assumed to
                                        ' be the first column, because the new table declares ID
                                        ' itself.
                                        sDBCommColInfo.CommandText = String.Format("SELECT name,type FROM pragma_table_info(""{0}"")", DatabaseTable.RecordData & lRecID.ToString)

                                        Using sAdapter As New SQLiteDataAdapter
                                            sAdapter.SelectCommand = sDBCommColInfo
                                            sAdapter.Fill(dtColInfo)
                                        End Using
                                        For j = 1 To dtColInfo.Rows.Count - 1
                                            If (sColDefs <> String.Empty) Then sColDefs &= ", "
                                            sColDefs &= String.Format("'{0}' {1}", dtColInfo.Rows(j).Item(0), dtColInfo.Rows(j).Item(1))
                                        Next
                                    End Using
                                    ' Recreates the data table with the source's columns, so
                                    ' recordings with different parameter or event counts keep
                                    ' their own layout. SELECT * then also copies the sample IDs
                                    ' unchanged.
                                    sDBCommDest.CommandText = String.Format("CREATE TABLE '{0}'('ID' INTEGER PRIMARY KEY AUTOINCREMENT, {1})", DatabaseTable.RecordData & lNewIndex.ToString(), sColDefs)
                                    sDBCommDest.ExecuteNonQuery()
                                    sDBCommDest.CommandText = String.Format("INSERT INTO {0} SELECT * FROM db_src.{1}", DatabaseTable.RecordData & lNewIndex.ToString(), DatabaseTable.RecordData & lRecID.ToString())
                                    sDBCommDest.ExecuteNonQuery()

                                    ' Annotations are optional, so a recording without them gets
                                    ' no annotation table. CREATE TABLE AS copies columns and rows
                                    ' but not constraints.
                                    If (CheckTableExists(sDBSrc, DatabaseTable.RecordAnnotation & lRecID.ToString)) Then
                                        sDBCommDest.CommandText =
                                      String.Format("CREATE TABLE {0} AS SELECT * FROM db_Src.{1}", DatabaseTable.RecordAnnotation & lNewIndex.ToString, DatabaseTable.RecordAnnotation & lRecID.ToString)
                                        sDBCommDest.ExecuteNonQuery()
                                    End If
                                    ' Each copied data table gets its TimeStamp, RealDate and ID
                                    ' indexes before the number advances to the next recording.
                                    CreateRecDBIndex(lNewIndex, sDBNew)
                                    lNewIndex += 1
                                Next

                                ' Detaching frees the db_src alias for the next source file and
                                ' lets that file's connection close.
                                sDBCommDest.CommandText = "detach db_src"
                                sDBCommDest.ExecuteNonQuery()
                                sDBSrc.Close()
                            End If
                        Next
                    End Using
                    sDBNew.Close()
                    Cursor.Current = Cursors.Default
                    Return True
                End If
            End With
            Return False
        Catch ex As Exception
            ' Both connections may still be open when an error occurs partway through a file, so
            ' both are closed here.
            If (sDBSrc IsNot Nothing) Then sDBSrc.Close()
            If (sDBNew IsNot Nothing) Then sDBNew.Close()
            Cursor.Current = Cursors.Default
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function
End Module
