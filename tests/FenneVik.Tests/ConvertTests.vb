Imports System.Data.SQLite
Imports FenneVik

Public Class ConvertTests

    ''' <summary>
    ''' Grafik > Rec-Datei in Datenbank wandeln: a recording of a recorder file (as frmRecorder
    ''' writes it) becomes a record of the record database with its series and samples.
    ''' </summary>
    <Fact>
    Public Sub RecorderFileBecomesARecordOfTheDatabase()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "conv_" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(sDir)
        Try
            File.WriteAllText(sDir & "test.rec", String.Join(vbCrLf, {"[RecordingTime]", "#2024-01-02#, #10:00:00#", "[Comment]", "bench run",
                "[RecordingStart]", Space(12), "[Parameter]", "1,""Engine speed"",""rpm"",0,3000,0,6553.5,""0.0""",
                "[Data]", "0.000" & vbTab & "100", "0.100" & vbTab & "250", "[TotalTime]", "0.100", ""}))
            sFileDlg(30).sPath = sDir : sFileDlg(30).sFileName = "test.rec"
            sFileDlg(31).sPath = sDir : sFileDlg(31).sFileName = "test.recdb"

            Assert.Equal(-1S, modWait.DoConvertRecToDB())

            Using oDB As New SQLiteConnection("Data Source=" & sDir & "test.recdb")
                oDB.Open()
                Using oCommand As New SQLiteCommand("SELECT ParNumber, ParName FROM RecordParams1", oDB)
                    Using oReader As SQLiteDataReader = oCommand.ExecuteReader()
                        Assert.True(oReader.Read())
                        Assert.Equal(1L, oReader.GetInt64(0))
                        Assert.Equal("Engine speed", oReader.GetString(1))
                    End Using
                End Using
                Using oCommand As New SQLiteCommand("SELECT TimeStamp, Parameter1 FROM RecordData1 ORDER BY ID", oDB)
                    Using oReader As SQLiteDataReader = oCommand.ExecuteReader()
                        Assert.True(oReader.Read())
                        Assert.Equal(100.0, oReader.GetDouble(1))
                        Assert.True(oReader.Read())
                        Assert.Equal(0.1, oReader.GetDouble(0), 3)
                        Assert.Equal(250.0, oReader.GetDouble(1))
                    End Using
                End Using
            End Using
        Finally
            SQLiteConnection.ClearAllPools()
            Directory.Delete(sDir, True)
        End Try
    End Sub

End Class
