' A stand-in for System.Data.OleDb.OleDbDataReader so the program runs here: it reads the rows
' of a SQLite query run by the stand-in command.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Private ReadOnly m_rdrInner As DbDataReader

        Friend Sub New(ByVal Reader As DbDataReader)
            m_rdrInner = Reader
        End Sub

        Public Function Read() As Boolean
            Try
                Return m_rdrInner.Read()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Function

        Public Function GetValue(ByVal ordinal As Integer) As Object
            Return m_rdrInner.GetValue(ordinal)
        End Function

        Public Function GetString(ByVal ordinal As Integer) As String
            Return m_rdrInner.GetString(ordinal)
        End Function

        Public Sub Close()
            m_rdrInner.Close()
        End Sub
    End Class

End Namespace
