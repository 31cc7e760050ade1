' A stand-in for System.Data.OleDb.OleDbConnection so the program runs here: it opens the
' database file named by the connection string's data source with SQLite (Mono.Data.Sqlite).
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private m_strConnectionString As String = ""
        Private m_strDataSource As String = ""
        Friend ReadOnly Inner As New SqliteConnection

        ''' <summary>
        ''' An OleDb connection string; only its data source is used: the database file, taken
        ''' relative to the program's folder where it is not rooted. Provider, user id and the
        ''' other keys are not needed by SQLite.
        ''' </summary>
        Public Overrides Property ConnectionString() As String
            Get
                Return m_strConnectionString
            End Get
            Set(ByVal Value As String)
                Dim objKeys As New DbConnectionStringBuilder
                Dim objSqlite As New SqliteConnectionStringBuilder
                Dim objValue As Object = Nothing
                objKeys.ConnectionString = Value
                m_strConnectionString = Value
                m_strDataSource = If(objKeys.TryGetValue("data source", objValue), CStr(objValue), "")
                With objSqlite
                    .DataSource = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, m_strDataSource.Replace("\"c, Path.DirectorySeparatorChar))
                    ' A missing file is an error, as it is for the Jet provider.
                    .FailIfMissing = True
                End With
                Inner.ConnectionString = objSqlite.ConnectionString
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource() As String
            Get
                Return m_strDataSource
            End Get
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            Try
                Inner.Open()
            Catch ex As SqliteException
                Throw New OleDbException(ex)
            End Try
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Public Shadows Function BeginTransaction() As OleDbTransaction
            Return New OleDbTransaction(Me, Inner.BeginTransaction())
        End Function

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            If isolationLevel = IsolationLevel.Unspecified Then Return BeginTransaction()
            Return New OleDbTransaction(Me, Inner.BeginTransaction(isolationLevel))
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
