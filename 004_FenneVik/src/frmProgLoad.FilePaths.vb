Option Strict Off
Option Explicit On

Imports System.IO

Partial Friend Class frmProgLoad

    ''' <summary>Folder and name the file dialog slot held before the download (see RestoreFolderAndFileName).</summary>
    Private sStoredPath As String = ""
    Private sStoredFileName As String = ""

    ''' <summary>
    ''' Reads what the dialog keeps between calls: the auto-download tick of the last download,
    ''' the load mode the download is recorded under, and opens the versions database of the
    ''' downloads (AddDwnToDB), creating its table on first use.
    ''' </summary>
    Private Sub LoadIniProgLoad()
        bAutoDownloadChecked = CBool(GetRegistry("Download", "AutoDownload", False))
        wLoadModeTag = wProgramLoadMode
        ' The old download path of the slot, remembered before the user picks another file.
        sStoredPath = sFileDlg(2 + wProgramLoadMode).sPath
        sStoredFileName = sFileDlg(2 + wProgramLoadMode).sFileName
        Try
            sVersionsDBConn = New SQLite.SQLiteConnection("Data Source=" & sDBFile)
            sVersionsDBConn.Open()
            Using cmd As SQLite.SQLiteCommand = sVersionsDBConn.CreateCommand
                cmd.CommandText = "CREATE TABLE IF NOT EXISTS FirmWare(FileName TEXT, FilePath TEXT, Customer INTEGER, Variant INTEGER, ChangeIndex INTEGER, Hardware INTEGER, HardWareVersion INTEGER, ProgramLoadMode INTEGER)"
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            sVersionsDBConn = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the chosen folder and name in the file dialog slot wIndex and in the registry, so the
    ''' next call starts there. False when the file is not there (nothing is stored).
    ''' </summary>
    Private Function StoreFolderAndFileName(ByVal wIndex As Integer, ByVal sPath As String, ByVal sFileName As String) As Boolean
        If Not File.Exists(Path.Combine(sPath, sFileName)) Then Return False
        sFileDlg(wIndex).sPath = sPath
        sFileDlg(wIndex).sFileName = sFileName
        SetRegistry("File", "File" & Trim(Str(wIndex)), sPath & sFileName)
        Return True
    End Function

    ''' <summary>
    ''' Copies the program file into the temporary folder, so the download reads a local copy
    ''' (the original may lie on a network drive); sPath then names that folder.
    ''' </summary>
    Private Sub CopyProgrammToTempFolder(ByRef sPath As String, ByRef sFileName As String)
        Dim sTempPath As String = Path.Combine(Path.GetTempPath(), kProgramName) & Path.DirectorySeparatorChar
        Try
            Directory.CreateDirectory(sTempPath)
            File.Copy(Path.Combine(sPath, sFileName), Path.Combine(sTempPath, sFileName), True)
            sPath = sTempPath
        Catch ex As Exception
            ' Without a copy the download reads the original file.
        End Try
    End Sub

    ''' <summary>
    ''' After a refused or failed download: the slot wIndex (sPath/sFileName are its fields) and
    ''' the registry get back the folder and name they held before.
    ''' </summary>
    Private Sub RestoreFolderAndFileName(ByVal wIndex As Integer, ByRef sPath As String, ByRef sFileName As String)
        sPath = sStoredPath
        sFileName = sStoredFileName
        SetRegistry("File", "File" & Trim(Str(wIndex)), sStoredPath & sStoredFileName)
    End Sub

End Class
