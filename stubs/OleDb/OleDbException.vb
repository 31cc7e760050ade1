' A stand-in for System.Data.OleDb.OleDbException so the program runs here: what a failed
' SQLite statement or open is thrown as, so the callers' Catch ex As OleDbException sees it.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbException
        Inherits DbException

        Friend Sub New(ByVal ex As SqliteException)
            MyBase.New(ex.Message, ex)
        End Sub
    End Class

End Namespace
