' A stand-in for System.Data.OleDb.OleDbTransaction so the program runs here: a SQLite
' transaction on the stand-in connection.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly m_objConnection As OleDbConnection
        Friend ReadOnly Inner As SqliteTransaction

        Friend Sub New(ByVal Connection As OleDbConnection, ByVal Transaction As SqliteTransaction)
            m_objConnection = Connection
            Inner = Transaction
        End Sub

        Public Shadows ReadOnly Property Connection() As OleDbConnection
            Get
                Return m_objConnection
            End Get
        End Property

        Protected Overrides ReadOnly Property DbConnection() As DbConnection
            Get
                Return m_objConnection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel() As IsolationLevel
            Get
                Return Inner.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            Try
                Inner.Commit()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Sub

        Public Overrides Sub Rollback()
            ' Unlike Commit, a SQLite failure here is not turned into an OleDbException and
            ' reaches callers as a SqliteException.
            Inner.Rollback()
        End Sub
    End Class

End Namespace
