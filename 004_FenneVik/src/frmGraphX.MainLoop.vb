Partial Friend Class frmGraphX

    ''' <summary>
    ''' Called by the main loop (frmMain.MainTimer_Tick): carries out what the buttons and keys
    ''' asked for through the command flags.
    ''' </summary>
    Friend Sub MainLoop()
        Try
            If bCmdOptions Then
                bCmdOptions = False
                GraphOptions()
            End If
            If bCmdClear Then
                bCmdClear = False
                ClearGraph()
            End If
            If bCmdStartStop Then
                bCmdStartStop = False
                StartStop()
            End If
            If bRecorderToggle Then
                bRecorderToggle = False
                RecorderStartStop()
            End If
            If bGraphEnd Then
                bGraphEnd = False
                Me.Close()
                Exit Sub
            End If
            GraphTask()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>Composite format ("{0:0.0}") of graph i for String.Format, from the format the graph keeps (also for recorder data).</summary>
    Private Function GetRecorderParamFormat(ByVal i As Integer) As String
        Return GetGraphValueFormat(sGraph(i).bHexValue, sGraph(i).sFormat)
    End Function

    ''' <summary>The value of graph i as text in the format the graph keeps (also for recorder data).</summary>
    Private Function GetRecorderParamFormat(ByVal i As Integer, ByVal fValue As Double) As String
        Return GetGraphValueText(sGraph(i).bHexValue, sGraph(i).sFormat, fValue)
    End Function

End Class
