''' <summary>
''' The PLC editor's (003) records of saved PLC files: for every .plc file the editor saves, the
''' PlcInfo table keeps its PLC code, hardware type and software version, so that a code read
''' from the unit or from a parameter file can be shown again with the layout drawn in that file
''' (SaveToPlcFile and CommonLoadPlcInfo in MainPlcEditor.PlcCode.cs). The table lies in the program's
''' local database of file records, VersionsNet1.sqlite in the data folder (modOfflineVersions).
''' </summary>
Public Class PLC_DBExtension
    Implements PLC.Global.IDBExtension

    Private Const sTablePlcInfo As String = "PlcInfo"

    Private ReadOnly oFieldsType As New Dictionary(Of PLC.Global.Fields, Type) From {
        {PLC.Global.Fields.FileName, GetType(String)},
        {PLC.Global.Fields.LastEditTime, GetType(String)},
        {PLC.Global.Fields.HardwareTyp, GetType(String)},
        {PLC.Global.Fields.SoftwareVersion, GetType(String)},
        {PLC.Global.Fields.PlcData, GetType(String)},
        {PLC.Global.Fields.Completed, GetType(Boolean)}}

    ''' <summary>
    ''' For each field the SQL parameter (value) and the column (fieldName), in the form
    ''' InsertInTable takes them: "@" and the column name.
    ''' </summary>
    Private ReadOnly oFieldsName As New Dictionary(Of PLC.Global.Fields, (value As String, fieldName As String)) From {
        {PLC.Global.Fields.FileName, ("@FileName", "FileName")},
        {PLC.Global.Fields.LastEditTime, ("@LastEditTime", "LastEditTime")},
        {PLC.Global.Fields.HardwareTyp, ("@HardwareTyp", "HardwareTyp")},
        {PLC.Global.Fields.SoftwareVersion, ("@SoftwareVersion", "SoftwareVersion")},
        {PLC.Global.Fields.PlcData, ("@PlcData", "PlcData")},
        {PLC.Global.Fields.Completed, ("@Completed", "Completed")}}

    Public ReadOnly Property FieldsType As Dictionary(Of PLC.Global.Fields, Type) Implements PLC.Global.IDBExtension.FieldsType
        Get
            Return oFieldsType
        End Get
    End Property

    Public ReadOnly Property FieldsName As Dictionary(Of PLC.Global.Fields, (value As String, fieldName As String)) Implements PLC.Global.IDBExtension.FieldsName
        Get
            Return oFieldsName
        End Get
    End Property

    ''' <summary>
    ''' Opens the database. A missing file is made through GetVersionsFromDataBase, so that it
    ''' gets its Versions table as well and the offline versions list can read it later.
    ''' </summary>
    Private Function OpenDataBase() As SQLite.SQLiteConnection
        Dim sDB As SQLite.SQLiteConnection = Nothing
        Dim sPath As String = sApplicationDataPath & "/" & sVersionDBName

        If System.IO.File.Exists(sPath) Then
            sDB = New SQLite.SQLiteConnection(String.Format("Data Source = {0}", Replace(sPath, "\", "/")))
            sDB.Open()
        Else
            GetVersionsFromDataBase(sDB, New Dictionary(Of String, clsSwInfo))
        End If
        Return sDB
    End Function

    Public Function CheckTableExists() As Boolean Implements PLC.Global.IDBExtension.CheckTableExists
        Using sDB As SQLite.SQLiteConnection = OpenDataBase()
            Return modDataBase.CheckTableExists(sDB, sTablePlcInfo)
        End Using
    End Function

    Public Sub CreateDBTablePlcInfo() Implements PLC.Global.IDBExtension.CreateDBTablePlcInfo
        Dim sColumns As String = String.Join(", ", oFieldsName.Select(Function(x) String.Format("'{0}' {1}", x.Value.fieldName, If(oFieldsType(x.Key) Is GetType(Boolean), "INTEGER", "TEXT"))))

        Using sDB As SQLite.SQLiteConnection = OpenDataBase()
            RunDBCommand(String.Format("Create Table if not exists '{0}'('ID' INTEGER PRIMARY KEY AUTOINCREMENT, {1});", sTablePlcInfo, sColumns), sDB)
        End Using
    End Sub

    ''' <summary>
    ''' Keeps one row per file: the row of an earlier save of the same file is replaced.
    ''' </summary>
    Public Sub SaveInfoToDB(ByVal FieldsValues As Dictionary(Of PLC.Global.Fields, Object)) Implements PLC.Global.IDBExtension.SaveInfoToDB
        Try
            If Not CheckTableExists() Then CreateDBTablePlcInfo()

            Using sDB As SQLite.SQLiteConnection = OpenDataBase()
                Using sCmd As SQLite.SQLiteCommand = sDB.CreateCommand
                    sCmd.CommandText = String.Format("DELETE FROM {0} WHERE FileName=@FileName", sTablePlcInfo)
                    sCmd.Parameters.AddWithValue("@FileName", FieldsValues(PLC.Global.Fields.FileName))
                    sCmd.ExecuteNonQuery()
                End Using
                InsertInTable(sTablePlcInfo, FieldsValues.ToDictionary(Function(x) oFieldsName(x.Key).value, Function(x) x.Value), sDB)
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The file saved last with this PLC code whose software version and hardware type contain
    ''' sw and hw (LIKE with %) and that still exists; an empty string if there is none.
    ''' </summary>
    Public Function SearchFileNameInDb(ByVal searchedText As String, ByVal sw As String, ByVal hw As String) As String Implements PLC.Global.IDBExtension.SearchFileNameInDb
        Dim sFileName As String

        Try
            If Not CheckTableExists() Then Return String.Empty

            Using sDB As SQLite.SQLiteConnection = OpenDataBase()
                Using sCmd As SQLite.SQLiteCommand = sDB.CreateCommand
                    sCmd.CommandText = String.Format("SELECT FileName FROM {0} WHERE PlcData=@PlcData AND SoftwareVersion LIKE @SoftwareVersion AND HardwareTyp LIKE @HardwareTyp ORDER BY LastEditTime DESC", sTablePlcInfo)
                    sCmd.Parameters.AddWithValue("@PlcData", searchedText)
                    sCmd.Parameters.AddWithValue("@SoftwareVersion", "%" & sw & "%")
                    sCmd.Parameters.AddWithValue("@HardwareTyp", "%" & hw & "%")
                    Using sqlReader As SQLite.SQLiteDataReader = sCmd.ExecuteReader
                        While sqlReader.Read
                            sFileName = GetReaderString(sqlReader, "FileName")
                            If System.IO.File.Exists(sFileName) Then Return sFileName
                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
        Return String.Empty
    End Function

End Class
