' Shows a warning in an exclamation message box titled with the application name, ignoring any
' error.
Option Strict On

Public Class WarningHandler

    Public Shared Sub ShowWarning(ByVal WarningMessage As String, ByVal ApplicationName As String)

        Try
            MsgBox("Warning: " & WarningMessage, MsgBoxStyle.Exclamation, ApplicationName)

        Catch exc As Exception
        End Try

    End Sub

End Class
