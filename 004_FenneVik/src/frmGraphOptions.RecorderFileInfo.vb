Partial Friend Class frmGraphOptions

    ''' <summary>
    ''' Reads the recordings of the chosen recorder file (sRecFile) into sRecorder: for a .rec file
    ''' each recording's time, comment, length and curves; for a .recdb file the number of
    ''' recordings of its RecordInfo table.
    ''' </summary>
    Private Sub GetRecorderFileInfo()
        Dim sFileName As String = sRecFile.sPath & sRecFile.sFileName
        Try
            Cursor.Current = Cursors.WaitCursor
            sRecorder.wRecCount = 0
            If Not IO.File.Exists(sFileName) Then Exit Sub
            If GetFileExtension(sRecFile.sFileName) = ".recdb" Then
                Using cn As New System.Data.SQLite.SQLiteConnection(String.Format("Data Source = {0}", Replace(sFileName, "\", "/")))
                    cn.Open()
                    Using cmd = cn.CreateCommand
                        cmd.CommandText = "select count(*) from RecordInfo"
                        sRecorder.wRecCount = CShort(cmd.ExecuteScalar())
                    End Using
                End Using
                ReDim sRecorder.sInfo(sRecorder.wRecCount)
                If sRecorder.wRecSelect < 1 Or sRecorder.wRecSelect > sRecorder.wRecCount Then sRecorder.wRecSelect = CShort(Math.Min(1, sRecorder.wRecCount))
            Else
                ReadRecorderFileInfo(sFileName, sRecorder)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
