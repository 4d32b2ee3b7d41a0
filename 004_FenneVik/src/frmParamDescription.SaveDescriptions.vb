Partial Friend Class frmParamDescription

    ''' <summary>sFileDlg slot of the CSV import/export of the descriptions.</summary>
    Friend Enum FileDlgType As Short
        lastCSV = 15
    End Enum

End Class

Partial Friend Class frmParamDescription

    ''' <summary>
    ''' Writes the parameters of the loaded version to a text file (number; name; description):
    ''' with bWithDescription all of them with their description, else only those that have none
    ''' yet (the list of descriptions still to write).
    ''' </summary>
    Private Sub SaveDescriptions(ByVal bWithDescription As Boolean)
        Dim dlgIniDialog As New DummyForm
        Dim sLines As New List(Of String)
        Dim sDescription As String
        Dim i As Integer

        If bTablesChanged Then UpdateDatabase()
        Using sfdlg As New SaveFileDialog
            With sfdlg
                .Filter = "Text (*.txt)|*.txt"
                .DefaultExt = "txt"
                .Title = Me.Text
                .InitialDirectory = sApplicationDataPath
                .FileName = sProperties.sSystemName & If(bWithDescription, "_Descriptions.txt", "_WithoutDescription.txt")
                If .ShowDialog(LoadiniDialog(dlgIniDialog, .Title)) <> DialogResult.OK Then
                    SaveiniDialog(dlgIniDialog)
                    Exit Sub
                End If
                SaveiniDialog(dlgIniDialog)

                Cursor.Current = Cursors.WaitCursor
                For i = 1 To UBound(sParams)
                    If Not sParams(i) Is Nothing Then
                        sDescription = GetDescription(sParams(i).lNumber, sParams(i).sOriginalName)
                        If bWithDescription Then
                            sLines.Add(sParams(i).lNumber & ";" & sParams(i).sOriginalName & ";" & Replace(Replace(sDescription, vbCrLf, " "), vbLf, " "))
                        ElseIf sDescription = "" Then
                            sLines.Add(sParams(i).lNumber & ";" & sParams(i).sOriginalName)
                        End If
                    End If
                Next i
                System.IO.File.WriteAllLines(.FileName, sLines.ToArray, System.Text.Encoding.UTF8)
                Cursor.Current = Cursors.Default
            End With
        End Using
    End Sub

End Class
