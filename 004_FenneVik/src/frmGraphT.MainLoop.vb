Partial Friend Class frmGraphT

    ''' <summary>
    ''' Called by the main loop (frmMain.MainTimer_Tick): carries out what the buttons and keys
    ''' asked for through the command flags.
    ''' </summary>
    Friend Sub MainLoop()
        ' Flags run in a fixed order. An exception ends this pass, and flags not yet reached stay
        ' set for the next call.
        Try
            If bCmdOptions Then
                ' Each flag is cleared before its action runs, so a failing action does not repeat
                ' on the next tick.
                bCmdOptions = False
                GraphOptions()
            End If
            If bCmdTrigger Then
                bCmdTrigger = False
                SetTrigger()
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
                ' Leaving here keeps the animation and GraphTask from running on the closed form.
                Exit Sub
            End If
            ' A negative lAnimationLast skips the recorder animation.
            If lAnimationLast >= 0 Then AnimateRecorderData()
            GraphTask()
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
