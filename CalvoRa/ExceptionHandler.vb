' Records exceptions in the Windows event log and shows errors to the user. LogError writes class,
' function, source, message and trace as one Error entry under ApplicationName; ShowError shows
' the message in frmMessage, with the newest entry of the first event log as details.
Imports System.Diagnostics

Public Class ExceptionHandler

    Public Shared Sub LogError(ByVal exc As Exception, ByVal ApplicationName As String, ByVal ClassName As String, ByVal FunctionName As String)

        Dim strError As String
        ' Any failure while logging is swallowed, so LogError never throws.
        Try
            'create error message
            strError = "CLASS: " & ClassName & ", " & _
                      "FUNCTION: " & FunctionName & ", " & _
                      "SOURCE: " & exc.Source

            strError &= ", MESSSAGE: " & exc.Message & ", TRACE: " & exc.StackTrace

            'write error message to the EventLog
            EventLog.WriteEntry(ApplicationName, strError, EventLogEntryType.Error)
        Catch exc_log As Exception
        End Try
    End Sub

    Public Shared Sub ShowError(ByVal ErrorMessage As String, ByVal ApplicationName As String)

        Try
            Dim objMessage As New frmMessage
            With objMessage
                .Title = ApplicationName
                .Message = ErrorMessage
                .ErrorMessage = EventLog.GetEventLogs.GetValue(0).entries(EventLog.GetEventLogs.GetValue(0).entries.count - 1).message
                .ShowDialog()
            End With
        Catch
            ' Fallback if the form or the event-log read fails.
            MsgBox("Error: " & ErrorMessage, MsgBoxStyle.Critical, ApplicationName)
        End Try

    End Sub

End Class
