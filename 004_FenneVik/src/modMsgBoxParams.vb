''' <summary>
''' Holds the global MsgTag and an event-log writer that swallows all write exceptions.
''' </summary>
Module modMsgBoxParams

    Public MsgTag As Long

    Public Sub WriteEventLog(eSource As String, eDescription As String, eLogType As EventLogEntryType)

        Try
            EventLog.WriteEntry(eSource, eDescription, eLogType)
        Catch ex As Exception

        End Try
    End Sub


End Module
